Namespace UI

    ''' <summary>
    ''' A list of codes to switch to: choosing one switches, has the shell reload its header and
    ''' trees, and closes the part.
    ''' </summary>
    Public MustInherit Class CodeChooserUI
        Inherits UIPart

        ''' <summary>
        ''' Filled from GetCodes by RefreshUIPart; Choose reads the code from the first cell of the
        ''' current row.
        ''' </summary>
        Private ReadOnly _grid As DataGridView

        ''' <summary>
        ''' id, title and key go unchanged to UIPart, and each subclass passes its own command,
        ''' caption and permission key.
        ''' </summary>
        Protected Sub New(id As String, title As String, key As String)
            MyBase.New(id, title, key)
            _grid = AddGrid(True)
            AddButton("Select", AddressOf Choose)
            ' A double-click on a row does the same as the Select button.
            AddHandler _grid.CellDoubleClick, Sub() Guard(AddressOf Choose)
            ' The list loads here, inside the base constructor, so a GetCodes override runs before
            ' the subclass constructor body and must not rely on fields that body sets.
            RefreshUIPart()
        End Sub

        ''' <summary>The codes (first column) and their descriptions.</summary>
        Protected MustOverride Function GetCodes() As DataTable

        ''' <summary>
        ''' Makes the chosen code current; it runs before the Reload command, so the shell reloads
        ''' against the new code.
        ''' </summary>
        Protected MustOverride Sub SwitchTo(code As String)

        Public Overrides Sub RefreshUIPart()
            _grid.DataSource = GetCodes()
        End Sub

        Private Sub Choose()
            ' With no row selected nothing happens and the part stays open; otherwise the first
            ' column, which GetCodes must supply as the code, is passed on.
            If _grid.CurrentRow IsNot Nothing Then Choose(_grid.CurrentRow.Cells(0).Value)
        End Sub

        ''' <summary>
        ''' Shared by the grid and by the public SelectEntity and SelectLedger, which switch without
        ''' going through the grid.
        ''' </summary>
        Protected Sub Choose(code As String)
            SwitchTo(code)
            Helper.UIServices.RunURLService.Run(New Helper.pbsCmdArgs("Reload"))
            ' Closing comes last, after both the switch and the reload.
            Close()
        End Sub
    End Class

    ''' <summary>CD_EXE: lists the business entities and switches to the chosen one.</summary>
    Public Class CDUI
        Inherits CodeChooserUI

        Public Sub New()
            MyBase.New("CD_EXE", "Change Database", "pbs.BO.PS.CD")
        End Sub

        Protected Overrides Function GetCodes() As DataTable
            ' Every entity in code order, with db_code as the first column as Choose needs.
            Return Helper.ConnectionFactory.GetTable("SELECT db_code, descriptn FROM pbs_DB ORDER BY db_code")
        End Function

        Protected Overrides Sub SwitchTo(code As String)
            BO.CD.ChangeDB(code, True, True)
        End Sub

        Public Sub SelectEntity(code As String)
            Choose(code)
        End Sub
    End Class

    ''' <summary>CB: lists the current entity's ledgers and switches to the chosen one.</summary>
    Public Class CBUI
        Inherits CodeChooserUI

        Public Sub New()
            MyBase.New("CB", "Change Ledger", "pbs.BO.PS.CB")
        End Sub

        Protected Overrides Function GetCodes() As DataTable
            ' Only ledgers of the entity that is current when the list loads, bound to @p0; after
            ' CDUI switches entity, a refresh lists the new entity's ledgers.
            Return Helper.ConnectionFactory.GetTable("SELECT ldg_code, descriptn FROM pbs_LDG WHERE db_code = @p0 ORDER BY ldg_code",
                                                     Helper.Context.pbsContext.CurrentBECode)
        End Function

        Protected Overrides Sub SwitchTo(code As String)
            BO.LA.BD.SwitchLedger(code)
        End Sub

        Public Sub SelectLedger(code As String)
            Choose(code)
        End Sub
    End Class

    ''' <summary>CP: changes the current user's password.</summary>
    Public Class CPUI
        Inherits UIPart

        ''' <summary>
        ''' Built in field initializers with masked input; the constructor lays them out.
        ''' </summary>
        Private ReadOnly _old As TextBox = NewBox("txtOld")
        Private ReadOnly _new As TextBox = NewBox("txtNew")
        Private ReadOnly _confirm As TextBox = NewBox("txtConfirm")

        Public Sub New()
            MyBase.New("CP", "Change Password", "pbs.BO.PS.CP")
            ' Two columns, so each caption and its box share one row, in the order of the captions
            ' array.
            Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Top, .ColumnCount = 2, .Height = 100}
            Dim captions = {"Old password", "New password", "Confirm new password"}
            Dim boxes = {_old, _new, _confirm}
            For i = 0 To 2
                tbl.Controls.Add(New Label With {.Text = captions(i), .AutoSize = True})
                tbl.Controls.Add(boxes(i))
            Next
            Controls.Add(tbl)
            ' Runs ChangePassword with the three boxes' texts, then shows the confirmation and
            ' closes the part.
            AddButton("Change Password", Sub()
                                             ChangePassword(_old.Text, _new.Text, _confirm.Text)
                                             ConfirmDialog.Confirm(Helper.SatResourceProxy.ResStr("Your password has been changed"))
                                             Close()
                                         End Sub)
        End Sub

        Private Shared Function NewBox(name As String) As TextBox
            Return New TextBox With {.Name = name, .UseSystemPasswordChar = True, .Width = 200}
        End Function

        ''' <summary>The new password must not be empty and must be typed twice alike; the old one is checked.</summary>
        Public Sub ChangePassword(oldPwd As String, newPwd As String, confirmPwd As String)
            ' Emptiness is checked before the match, so two empty boxes are reported as empty
            ' rather than as different.
            If String.IsNullOrEmpty(newPwd) Then Helper.ExceptionThower.BusinessRuleStop(Helper.SatResourceProxy.ResStr("The new password must not be empty"))
            If newPwd <> confirmPwd Then Helper.ExceptionThower.BusinessRuleStop(Helper.SatResourceProxy.ResStr("The new password and its confirmation differ"))
            ' The old password is checked against the current user's stored record, not here.
            UsrMan.pbsPrincipal.ChangePassword(Helper.Context.pbsContext.CurrentUserCode, oldPwd, newPwd)
        End Sub
    End Class

    ''' <summary>VOCA: the vocabulary of the current language, edited in place.</summary>
    Public Class VOCAUI
        Inherits UIPart

        Private ReadOnly _grid As DataGridView
        ''' <summary>
        ''' Kept so Save can read each row's RowState; every refresh replaces it, which drops
        ''' unsaved edits.
        ''' </summary>
        Private _table As DataTable

        Public Sub New()
            MyBase.New("VOCA", "Vocabulary", "pbs.BO.PS.VOCA")
            _grid = AddGrid(False)
            AddButton("Save", AddressOf Save)
            RefreshUIPart()
        End Sub

        Public Overrides Sub RefreshUIPart()
            ' Only the current language's entries, bound to @p0.
            _table = Helper.ConnectionFactory.GetTable("SELECT voca_key, voca_text FROM pbs_VOCA WHERE lang = @p0 ORDER BY voca_key",
                                                       Helper.Context.pbsContext.CurrentLanguage)
            ' The key column is read-only so that only texts change; the key identifies the entry
            ' SetText writes.
            _table.Columns("voca_key").ReadOnly = True
            _grid.DataSource = _table
        End Sub

        Private Sub Save()
            ' Commits the cell being edited, so its change is already in the DataTable when
            ' RowState is read.
            _grid.EndEdit()
            Dim lang As String = Helper.Context.pbsContext.CurrentLanguage
            For Each row As DataRow In _table.Rows
                ' Only rows in the Modified state are written.
                If row.RowState = DataRowState.Modified Then BO.PS.VOCAs.SetText(row("voca_key"), lang, row("voca_text").ToString)
            Next
            ' Marks every row Unchanged, so a second Save without new edits writes nothing.
            _table.AcceptChanges()
            ' Called once, after all rows are written.
            BO.PS.VOCAs.InvalidateCache()
        End Sub
    End Class

End Namespace
