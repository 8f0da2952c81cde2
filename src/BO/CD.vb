Namespace BO
    ''' <summary>Changing the current business entity (pbs_DB); its ledgers are in pbs_LDG.</summary>
    Public Class CD
        Private Shared _entities As Dictionary(Of String, String)

        Public Shared Sub InvalidateCache()
            _entities = Nothing
        End Sub

        Public Shared Function GetMyDefaultDatabaseCode() As String
            Return If(CStr(Helper.ConnectionFactory.ExecuteScalar("SELECT default_db FROM pbs_USERS WHERE user_code = @p0", Helper.Context.pbsContext.CurrentUserCode)), "")
        End Function

        ''' <summary>
        ''' Makes the entity current with its first ledger; remember stores it as the user's default entity,
        ''' reload rereads the entity list first. Returns a message for the user.
        ''' </summary>
        Public Shared Function ChangeDB(dbCode As String, remember As Boolean, reload As Boolean) As String
            If reload Then InvalidateCache()
            If _entities Is Nothing Then
                _entities = New Dictionary(Of String, String)
                For Each r As DataRow In Helper.ConnectionFactory.GetTable("SELECT db_code, descriptn FROM pbs_DB").Rows
                    _entities(CStr(r(0))) = CStr(r(1))
                Next
            End If
            If Not _entities.ContainsKey(dbCode) Then Helper.ExceptionThower.BusinessRuleStop(String.Format("Entity {0} does not exist", dbCode))
            Helper.Context.pbsContext.CurrentBECode = dbCode
            Helper.Context.pbsContext.CurrentLDG = If(CStr(Helper.ConnectionFactory.ExecuteScalar("SELECT ldg_code FROM pbs_LDG WHERE db_code = @p0 ORDER BY ldg_code LIMIT 1", dbCode)), "")
            If remember Then Helper.ConnectionFactory.ExecuteNonQuery("UPDATE pbs_USERS SET default_db = @p0 WHERE user_code = @p1", dbCode, Helper.Context.pbsContext.CurrentUserCode)
            Return String.Format("{0} - {1}", dbCode, _entities(dbCode))
        End Function
    End Class
End Namespace

Namespace BO.LA
    Public Class BD
        ''' <summary>Makes a ledger of the current entity current; accepts "LDG" or "BE-LDG".</summary>
        Public Shared Sub SwitchLedger(beLdg As String)
            Dim be = Helper.Context.pbsContext.CurrentBECode, ldg = beLdg
            If beLdg.Contains("-") Then
                ldg = beLdg.Substring(beLdg.IndexOf("-"c) + 1)
                If beLdg.Substring(0, beLdg.IndexOf("-"c)) <> be Then ldg = Nothing
            End If
            If ldg Is Nothing OrElse Helper.ConnectionFactory.ExecuteScalar("SELECT 1 FROM pbs_LDG WHERE db_code = @p0 AND ldg_code = @p1", be, ldg) Is Nothing Then
                Helper.ExceptionThower.BusinessRuleStop(String.Format("Ledger {0} is not a ledger of {1}", beLdg, be))
            End If
            Helper.Context.pbsContext.CurrentLDG = ldg
        End Sub
    End Class
End Namespace
