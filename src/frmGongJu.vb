' Compares, for eight code categories, the level rule stored in GradeDef and accInformation
' against the levels actually found in each category's codes, and lets the user write the found
' levels back. Load and the refresh button call ShowList, which clears the list and calls AddJiCi
' once per category name. AddJiCi adds a row only when the stored and found values disagree. The
' confirm button then walks those rows and sends two updates per row, reporting each result in
' lbMsg, which can be double-clicked to read a long message.
Imports clsSystem.clsShare
Imports clsSystem.clsFile

Public Class frmGongJu
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

#End Region

    Private Sub lbMsg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbMsg.DoubleClick
        MsgBox(lbMsg.Text, vbInformation, "提示")
    End Sub

    Private Sub frmGongJu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Drops ".exe", then keeps the text after the last separator; LastIndexOf is zero-based
        ' and Mid one-based, hence the +2, e.g. "C:\a\Tool.exe" becomes "C:\a\Tool", the separator
        ' is at 4, and Mid from 6 gives "Tool".
        MyName = Replace(Application.ExecutablePath, ".exe", "")
        MyName = Mid(MyName, MyName.LastIndexOf(IO.Path.DirectorySeparatorChar) + 2)
        Me.Text = MyName

        ShowList()
    End Sub
    Private Sub ShowList()
        lvJiCi.Items.Clear()
        AddJiCi("部门编码级次")
        AddJiCi("存货分类编码级次")
        AddJiCi("地区分类编码级次")
        AddJiCi("供应商分类编码级次")
        AddJiCi("结算方式编码级次")
        AddJiCi("科目编码级次")
        AddJiCi("客户分类编码级次")
        AddJiCi("收发类别编码级次")
    End Sub
    Private Sub AddJiCi(ByVal JiCiName As String)
        Dim cLev, cJiCiVal, cName, cTable, cField, cSQL As String
        Dim JiCiList As String
        Dim iLev As Integer


        Dim cn As SqlClient.SqlConnection
        Dim rsField As SqlClient.SqlDataReader

        ' Maps the category name to the code column of its table; ShowList passes only names that
        ' have a Case here.
        Select Case JiCiName
            Case "存货分类编码级次"
                cField = "cInvCCode"
            Case "客户分类编码级次"
                cField = "cCCCode"
            Case "供应商分类编码级次"
                cField = "cVCCode"
            Case "部门编码级次"
                cField = "cDepCode"
            Case "结算方式编码级次"
                cField = "cSSCode"
            Case "地区分类编码级次"
                cField = "cDCCode"
            Case "科目编码级次"
                cField = "cCode"
            Case "收发类别编码级次"
                cField = "cRdCode"
        End Select
        cn = clsCN.ConnSQL
        Try
            cSQL = "SELECT GradeClsName, KeyWord, CodInGrule " & _
                    "FROM GradeDef " & _
                    "WHERE GradeClsName = '" & Replace(JiCiName, "'", "''") & "'"
            ' The GradeDef row gives the display name, the table that holds the codes (KeyWord)
            ' and the stored rule.
            rsField = clsCN.GetDR(cSQL, cn)
            If rsField.Read Then
                cName = Trim(rsField.Item("GradeClsName").ToString)
                cTable = Trim(rsField.Item("KeyWord").ToString)
                JiCiList = Trim(rsField.Item("CodInGrule").ToString)
            End If
            rsField.Close()

            cSQL = "SELECT cValue " & _
                    "FROM accInformation " & _
                    "WHERE cCaption = '" & Replace(JiCiName, "'", "''") & "'"
            rsField = clsCN.GetDR(cSQL, cn)
            If rsField.Read Then
                ' Commas are removed so the value compares directly with the undelimited rule,
                ' e.g. "4,2,2" becomes "422".
                cJiCiVal = Trim(rsField.Item("cValue").ToString).Replace(",", "")
            End If
            rsField.Close()

            ' Each distinct code length marks one level, and the differences between the sorted
            ' lengths give each level's width, e.g. lengths 2, 4 and 7 give "2", "2", "3", so cLev
            ' is "223".
            cSQL = "SELECT DISTINCT LEN(" & cField & ") AS cGrade FROM " & cTable & " ORDER BY LEN(" & cField & ")"
            rsField = clsCN.GetDR(cSQL, cn)
            iLev = 0
            cLev = ""
            Do While rsField.Read
                cLev = cLev & (Val(Trim(rsField.Item("cGrade").ToString)) - iLev).ToString
                iLev = Val(Trim(rsField.Item("cGrade").ToString))
            Loop
            rsField.Close()
        Finally
            ' The Finally block closes the connection even when a query throws.
            cn.Close()
        End Try

        If cLev <> "" Then
            ' A row is listed when the rule does not start with the found levels, when the two
            ' stored values differ, or when the accInformation value does not start with them;
            ' found "22" with both stored values "223" is not listed.
            If Not JiCiList.IndexOf(cLev) = 0 OrElse JiCiList <> cJiCiVal OrElse cJiCiVal.IndexOf(cLev) <> 0 Then
                Dim lvi As New System.Windows.Forms.ListViewItem
                lvi.Text = cName
                lvi.SubItems.Add(cTable)
                lvi.SubItems.Add(JiCiList)
                lvi.SubItems.Add(cJiCiVal)
                lvi.SubItems.Add(cLev)
                lvJiCi.Items.Add(lvi)
                lvi = Nothing
            End If
        End If
    End Sub

    Private Sub btSHuaXin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSHuaXin.Click
        ShowList()
    End Sub

    Private Sub btQuXiao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btQuXiao.Click
        Me.Close()
    End Sub

    Private Sub btHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHelp.Click
        Dim frm As New frmXinXi
        frm.Show()
    End Sub

    Private Sub btQueDing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btQueDing.Click
        Dim cLev, cSQL As String
        Dim lvi As Windows.Forms.ListViewItem
        Dim i, iEnd As Integer
        Dim cDouHao As String
        For Each lvi In lvJiCi.Items
            cLev = lvi.SubItems(4).Text
            ' The GradeDef update is built before the comma step, so only accInformation receives
            ' the comma form.
            cSQL = "UPDATE GradeDef SET CodInGrule = '" & Replace(cLev, "'", "''") & "' WHERE GradeClsName = '" & Replace(lvi.Text, "'", "''") & "'"
            If lvi.Text = "科目编码级次" Then
                iEnd = cLev.Length
                cDouHao = cLev
                cLev = ""
                ' For the account category, a comma goes after each character and the last one is
                ' trimmed: "4222" becomes "4,2,2,2".
                For i = 1 To iEnd
                    cLev = cLev & Mid(cDouHao, i, 1) & ","
                Next
                cLev = Mid(cLev, 1, cLev.Length - 1)
            End If
            cSQL = cSQL & vbCrLf & _
                    "UPDATE accInformation SET cValue = '" & Replace(cLev, "'", "''") & "' WHERE cCaption = '" & Replace(lvi.Text, "'", "''") & "'"
            ' lbMsg is overwritten for each row, so only the last row's result stays visible.
            If clsCN.ExecSQL(cSQL) Then
                lbMsg.ForeColor = OKColor
                lbMsg.Text = "级次[" & lvi.Text & "]的值已经修改为：" & cLev
            Else
                lbMsg.ForeColor = ErrColor
                lbMsg.Text = "级次[" & lvi.Text & "]修改失败。" & clsCN.ErrMsg
            End If
        Next
    End Sub

End Class
