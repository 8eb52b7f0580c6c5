''' <summary>
''' Holds program-wide state, including the connection objects, the config location and the error
''' and normal colors, and starts the program by taking the connection string from the command line
''' and then opening the main form.
''' </summary>
Module modMain

    Public Pic(3) As String
    Public SysDBName As String = "\bin\Config.TST"
    Public SysDBPass As String = "<database-password>"

    Public clsAccCN As New clsConn.clsConn()
    Public clsCN As New clsConn.clsConn()

    Public MyName As String
    Public ZHangTaoHao As String
    Public NianDu As String
    Public CHanPinLei As String
    Public OKColor As System.Drawing.Color = System.Drawing.Color.Black
    Public ErrColor As System.Drawing.Color = System.Drawing.Color.Red
    Public Function GetSysPath() As String
        Dim strPath As String
        strPath = Application.StartupPath
        ' Adds a backslash only when one is missing, so callers can append file names.
        If Mid(strPath, Len(strPath), 1) <> "\" Then
            strPath = strPath + "\"
        End If
        GetSysPath = strPath
    End Function

    Public Sub Main()
        ' The first command-line argument is required, and the form opens only after the
        ' connection string is set.
        clsCN.ConnString = My.Application.CommandLineArgs(0)
        Application.Run(New frmGongJu)
    End Sub

End Module
