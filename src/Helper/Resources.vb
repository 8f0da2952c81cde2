Namespace Helper
    Public Module SatResourceProxy
        ''' <summary>The key translated into the current language; the key itself without a translation.</summary>
        Public Function ResStr(key As String) As String
            Try
                Dim text As String = BO.PS.VOCAs.GetText(key, Context.pbsContext.CurrentLanguage)
                If Not String.IsNullOrEmpty(text) Then Return text
            Catch ex As Exception
            End Try
            Return key
        End Function

        ''' <summary>The named image, else the fallback (when it is an image).</summary>
        Public Function ResImg(key As String, fallback As Object) As Image
            Try
                Return If(TryCast(My.Resources.ResourceManager.GetObject(key), Image), TryCast(fallback, Image))
            Catch ex As Exception
                Return TryCast(fallback, Image)
            End Try
        End Function

        ''' <summary>The named icon, else the program's icon.</summary>
        Public Function ResIco(key As String) As Icon
            Try
                Return If(TryCast(My.Resources.ResourceManager.GetObject(key), Icon), My.Resources.Phoebus)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Module
End Namespace
