Namespace UI

    ''' <summary>WFTQ: the current user's workflow tasks, pending, done, all, or those of one queue tag.</summary>
    Public Class WFTQUI
        Inherits UIPart

        ''' <summary>
        ''' PEN, DONE, ALL or a queue tag; it is fixed for the life of the part and drives both the
        ''' title and the query.
        ''' </summary>
        Private ReadOnly _filter As String
        Private ReadOnly _grid As DataGridView

        Public Sub New(filter As String)
            MyBase.New("WFTQ", "Workflow Tasks", "pbs.BO.WF.WFTQ")
            ' Set before RefreshUIPart, which passes it to GetTasks.
            _filter = filter
            _grid = AddGrid(True)
            RefreshUIPart()
        End Sub

        Public Overrides ReadOnly Property PartTitle As String
            Get
                ' Matched case-sensitively, so "pen" is not a named filter and is treated as a
                ' tag.
                Select Case _filter
                    Case "PEN" : Return Helper.SatResourceProxy.ResStr("Pending Tasks")
                    Case "DONE" : Return Helper.SatResourceProxy.ResStr("Completed Tasks")
                    Case "ALL" : Return Helper.SatResourceProxy.ResStr("All Tasks")
                End Select
                ' Any other filter is a tag: the base title, a space and the tag, so "AP" gives
                ' the base title followed by " AP".
                Return String.Format("{0} {1}", MyBase.PartTitle, _filter)
            End Get
        End Property

        Public Overrides Sub RefreshUIPart()
            _grid.DataSource = GetTasks(Helper.Context.pbsContext.CurrentUserCode, _filter)
        End Sub

        ''' <summary>Tasks of a user: filter "PEN", "DONE", "ALL", or a queue tag (any case).</summary>
        Public Shared Function GetTasks(userCode As String, filter As String) As DataTable
            Dim sql As String = "SELECT task_id, tag, status, descriptn, created FROM pbs_WFT WHERE user_code = @p0"
            Select Case filter
                ' The status column is compared with the filter text itself, so PEN matches rows
                ' whose status is "PEN".
                Case "PEN", "DONE" : sql &= " AND status = @p1"
                Case "ALL"
                ' Both sides are upper-cased, so filter "ap" finds tags "AP" and "Ap".
                Case Else : sql &= " AND upper(tag) = upper(@p1)"
            End Select
            ' userCode and filter always go as @p0 and @p1; newest first, with task_id ordering
            ' tasks created at the same time.
            Return Helper.ConnectionFactory.GetTable(sql & " ORDER BY created DESC, task_id DESC", userCode, filter)
        End Function
    End Class

    ''' <summary>FORM: shows a user-defined form from its PBFInfo.</summary>
    Public Class PBFUI
        Inherits UIPart

        Private ReadOnly _code As String
        Private ReadOnly _text As Label = AddLabel("lblText", DockStyle.Top)
        Private ReadOnly _tips As Label = AddLabel("lblToolTips", DockStyle.Fill)
        Private _info As BO.PBFInfo

        Public Sub New(code As String)
            MyBase.New("FORM", "Business Documents", "pbs.BO.WF.FORM")
            _code = code
            ' A bold version of the part's own font.
            _text.Font = New System.Drawing.Font(Font, FontStyle.Bold)
            RefreshUIPart()
        End Sub

        Public Overrides ReadOnly Property PartTitle As String
            Get
                ' Until a form is found, the base title is shown.
                Return If(_info Is Nothing, MyBase.PartTitle, _info.Text)
            End Get
        End Property

        Public Overrides Sub RefreshUIPart()
            ' The first form of the function tree whose PbfCode equals the code exactly;
            ' FirstOrDefault gives Nothing when none matches.
            _info = BO.PBFInfoList.GetFunctionTreeForms().FirstOrDefault(Function(f) f.PbfCode = _code)
            ' An unknown code shows a message instead of failing.
            If _info Is Nothing Then
                _text.Text = String.Format(Helper.SatResourceProxy.ResStr("Form {0} does not exist"), _code)
                _tips.Text = ""
            Else
                _text.Text = _info.Text
                _tips.Text = _info.ToolTips
            End If
        End Sub
    End Class

End Namespace

Namespace UI.Gadget

    ''' <summary>DDB: a dashboard (pbs_DBL): its text, description and child links.</summary>
    Public Class DDBUI
        Inherits UIPart

        ''' <summary>
        ''' Link text or id of the start dashboard; empty means the first visible top-level link.
        ''' </summary>
        Private ReadOnly _home As String
        Private ReadOnly _text As Label = AddLabel("lblText", DockStyle.Top)
        Private ReadOnly _descriptn As Label = AddLabel("lblDescriptn", DockStyle.Top)
        Private ReadOnly _links As New FlowLayoutPanel With {.Name = "pnlLinks", .Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        ''' <summary>
        ''' What RefreshUIPart reloads; Nothing when the last lookup found no link.
        ''' </summary>
        Private _current As BO.Gadget.DBLInfo

        ''' <summary>home: the link (text or id) shown first and by GoHome; empty for the first top-level link.</summary>
        Public Sub New(home As String)
            MyBase.New("DDBUI", "Dashboard", "pbs.BO.WF.DDB")
            _home = home
            _text.Font = New System.Drawing.Font(Font.FontFamily, 14, FontStyle.Bold)
            Controls.Add(_links)
            ' Docking follows z-order with the front control docked last, so the Fill panel takes
            ' the space left under the two top labels.
            _links.BringToFront()
            GoHome()
        End Sub

        Public Sub GoHome()
            ' An empty db makes Find prefer links whose Entity is empty.
            Display(Find(_home, ""))
        End Sub

        Public Overrides Sub RefreshUIPart()
            ' Looks the link up again so changed data is shown; with nothing shown, nothing
            ' happens.
            If _current IsNot Nothing Then Display(Find(_current.DblId, _current.Entity))
        End Sub

        ''' <summary>cmd "DDB" shows another dashboard: url is "id=linkText&amp;db=entity" or a plain link id.</summary>
        Public Sub RunURLCommand(cmd As String, url As String, x As String, y As Object)
            ' Other commands are ignored; the name is compared case-insensitively.
            If Not String.Equals(cmd, "DDB", StringComparison.OrdinalIgnoreCase) Then Exit Sub
            Dim id As String = url, db As String = ""
            ' A url without "=" is taken whole as the id.
            If url IsNot Nothing AndAlso url.Contains("=") Then
                For Each pair In url.Split("&"c)
                    ' Splits at the first "=" only, so a value may itself contain "=";
                    ' "id=Sales&db=ACME" gives id "Sales" and db "ACME".
                    Dim kv = pair.Split(New Char() {"="c}, 2)
                    If kv.Length < 2 Then Continue For
                    If kv(0).Trim.Equals("id", StringComparison.OrdinalIgnoreCase) Then id = kv(1).Trim
                    If kv(0).Trim.Equals("db", StringComparison.OrdinalIgnoreCase) Then db = kv(1).Trim
                Next
            End If
            Display(Find(id, db))
        End Sub

        ''' <summary>The link whose text or id is id (one of entity db first); an empty id gives the first top-level link.</summary>
        Private Shared Function Find(id As String, db As String) As BO.Gadget.DBLInfo
            Dim all = BO.Gadget.DBLInfoList.GetDBLInfoList()
            ' Top-level means an empty ParentDbl; among visible ones, the lowest DblId in string
            ' order wins.
            If String.IsNullOrEmpty(id) Then Return all.Where(Function(d) d.ParentDbl = "" AndAlso Not d.Hide).OrderBy(Function(d) d.DblId).FirstOrDefault
            ' Matches on LinkText or DblId; sorting the Boolean descending puts True first, so for
            ' "Sales" in entities A and B with db "B", B's link wins, and with no entity match the
            ' first match is used.
            Return all.Where(Function(d) d.LinkText = id OrElse d.DblId = id).OrderByDescending(Function(d) d.Entity = db).FirstOrDefault
        End Function

        Private Sub Display(info As BO.Gadget.DBLInfo)
            _current = info
            ' Old links go first, so a Nothing info leaves an empty panel.
            _links.Controls.Clear()
            _text.Text = If(info Is Nothing, "", info.Text)
            _descriptn.Text = If(info Is Nothing, "", info.Descriptn)
            If info Is Nothing OrElse Not info.HasChildren Then Exit Sub
            For Each child In info.MyChildren.Where(Function(d) Not d.Hide)
                Dim lnk As New LinkLabel With {.Text = child.Text, .Tag = child, .AutoSize = True}
                Dim target = child
                ' A click shows the child in this same part, which then becomes _current.
                AddHandler lnk.LinkClicked, Sub() Guard(Sub() Display(target))
                _links.Controls.Add(lnk)
            Next
        End Sub
    End Class

End Namespace
