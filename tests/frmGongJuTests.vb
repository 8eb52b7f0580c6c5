Imports System.IO
Imports System.Net
Imports System.Windows.Forms
Imports Xunit

' Each test starts the SQL Server stand-in on a free loopback port with a fresh database, loads the
' demo data through clsCN, and opens the real frmGongJu on it.
Public Class frmGongJuTests
    Implements IDisposable

    Private ReadOnly cDir As String = AppDomain.CurrentDomain.BaseDirectory & "/"
    Private ReadOnly prcServer As Process
    Private ReadOnly cConn As String
    Private ReadOnly cDb As String = Path.GetTempFileName()
    Private ReadOnly frm As frmGongJu

    Public Sub New()
        ' Port 0 lets the OS pick a free loopback port, which is released at once so the server
        ' can bind it.
        Dim lsn As New Sockets.TcpListener(IPAddress.Loopback, 0)
        lsn.Start()
        Dim iPort = CType(lsn.LocalEndpoint, IPEndPoint).Port
        lsn.Stop()
        ' Climbs four levels from the test output to the repository root to run the built server
        ' on that port and a fresh temp database.
        prcServer = Process.Start(New ProcessStartInfo("dotnet", String.Format("""{0}../../../../stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll"" {1} ""{2}""", cDir, iPort, cDb)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Waits for the server's listening line before any connection is tried.
        prcServer.StandardOutput.ReadLine()
        cConn = "Data Source=127.0.0.1," & iPort & ";User ID=sa;Password=sa"
        clsCN.ConnString = cConn
        ' The server runs a batch one line at a time and stops at the first failing line, whose
        ' message lands in ErrMsg.
        Assert.True(clsCN.ExecSQL(File.ReadAllText(cDir & "../../../../stubs/SqlServer/demo.sql")), clsCN.ErrMsg)
        frm = New frmGongJu
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        prcServer.Kill()
        prcServer.WaitForExit()
        File.Delete(cDb)
        ' Clearing the pools keeps pooled connections to this server's port from being reused.
        SqlClient.SqlConnection.ClearAllPools()
    End Sub

    Private Function Rows() As String()
        ' Joins each row's subitems with single spaces, so an empty subitem shows as two spaces,
        ' as in the Rd_Style row.
        Return frm.lvJiCi.Items.Cast(Of ListViewItem).Select(Function(lvi) String.Join(" ", lvi.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

    Private Function Value(ByVal cSQL As String) As String
        Using cn = clsCN.ConnSQL(), rs = clsCN.GetDR(cSQL, cn)
            rs.Read()
            Return rs(0).ToString
        End Using
    End Function

    <Fact>
    Public Sub StartOpensTheWindowOnTheGivenConnection()
        Dim prc = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}ELROTEC.exe"" ""{1}""", cDir, cConn)) With {.UseShellExecute = False})
        ' Still running after five seconds counts as the window having opened on the connection
        ' string given as its argument.
        Assert.False(prc.WaitForExit(5000))
        prc.Kill()
    End Sub

    <Fact>
    Public Sub OpenListsTheCategoriesWhoseLevelsDisagree()
        Assert.Equal(Path.GetFileNameWithoutExtension(Application.ExecutablePath), frm.Text)
        Assert.Equal({"供应商分类编码级次 VendorClass 22 22 223", "科目编码级次 code 42 42 422", "客户分类编码级次 CustomerClass 22 23 22"}, Rows())
    End Sub

    <Fact>
    Public Sub RefreshShowsTheCodesAsTheyAreNow()
        ' One statement per line, since the server splits a batch on line breaks.
        Assert.True(clsCN.ExecSQL("INSERT INTO Department VALUES ('010101')" & vbCrLf & "DELETE FROM code WHERE LEN(cCode) > 6" & vbCrLf & "DELETE FROM accInformation WHERE cCaption = '收发类别编码级次'"), clsCN.ErrMsg)
        frm.btSHuaXin.PerformClick()
        Assert.Equal({"部门编码级次 Department 22 22 222", "供应商分类编码级次 VendorClass 22 22 223", "客户分类编码级次 CustomerClass 22 23 22", "收发类别编码级次 Rd_Style 12  12"}, Rows())
    End Sub

    <Fact>
    Public Sub RepairWritesTheComputedLevelsIntoBothTables()
        frm.btQueDing.PerformClick()
        Assert.Equal(OKColor, frm.lbMsg.ForeColor)
        Assert.Equal("级次[客户分类编码级次]的值已经修改为：22", frm.lbMsg.Text)
        ' After the repair both tables hold the same levels, written with commas in cValue for
        ' 科目编码级次 (4,2,2) but not for the vendor class (223).
        Assert.Equal("223 223", Value("SELECT g.CodInGrule || ' ' || a.cValue FROM GradeDef g, accInformation a WHERE g.GradeClsName = '供应商分类编码级次' AND a.cCaption = g.GradeClsName"))
        Assert.Equal("422 4,2,2", Value("SELECT g.CodInGrule || ' ' || a.cValue FROM GradeDef g, accInformation a WHERE g.GradeClsName = '科目编码级次' AND a.cCaption = g.GradeClsName"))
        frm.btSHuaXin.PerformClick()
        Assert.Empty(Rows())
    End Sub

    <Fact>
    Public Sub RepairShowsTheErrorWhenTheUpdateFails()
        ' Without accInformation the form's update fails with SQLite's message, which the form
        ' appends to its own.
        Assert.True(clsCN.ExecSQL("DROP TABLE accInformation"), clsCN.ErrMsg)
        frm.btQueDing.PerformClick()
        Assert.Contains("no such table: accInformation", clsCN.ErrMsg)
        Assert.Equal(ErrColor, frm.lbMsg.ForeColor)
        Assert.Equal("级次[客户分类编码级次]修改失败。" & clsCN.ErrMsg, frm.lbMsg.Text)
    End Sub

    <Fact>
    Public Sub HelpOpensTheInformationWindow()
        frm.btHelp.PerformClick()
        ' Single fails unless exactly one frmXinXi is open.
        Dim frmHelp = Application.OpenForms.OfType(Of frmXinXi).Single()
        Assert.Equal(MyName, frmHelp.Text)
        frmHelp.Dispose()
    End Sub

    <Fact>
    Public Sub CloseClosesTheWindow()
        frm.btQuXiao.PerformClick()
        ' Closing a form that was shown modelessly disposes it.
        Assert.True(frm.IsDisposed)
    End Sub

End Class
