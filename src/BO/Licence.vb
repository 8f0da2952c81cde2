Namespace BO

    ''' <summary>The stored serial, as the serial validation reads it. Only an accepted serial gives one.</summary>
    Public Class PhoebusSerialInfo
        Friend Const SerialKey As String = "SERIAL"

        Private ReadOnly _license As SPC.Licensing.SerialLicense

        Private Sub New(license As SPC.Licensing.SerialLicense)
            _license = license
        End Sub

        Public ReadOnly Property ExpiryDate As Date
            Get
                Return _license.ExpiryDate
            End Get
        End Property

        ''' <summary>Module code to number of licensed users.</summary>
        Public ReadOnly Property SerializedModulesDictionary As Dictionary(Of String, Integer)
            Get
                Return _license.Modules
            End Get
        End Property

        Public Function GetSerializationContent() As String
            Return _license.Content
        End Function

        ''' <summary>Nothing unless a serial is stored and the validation accepts it.</summary>
        Public Shared Function FetchSerialInfo() As PhoebusSerialInfo
            Dim content As String = DBO.InstalValue(SerialKey, String.Empty)
            If content = String.Empty Then Return Nothing
            Dim reason As String = String.Empty
            Dim license = SPC.Licensing.SerialValidation.Validate(content, reason)
            If license Is Nothing Then Return Nothing
            Return New PhoebusSerialInfo(license)
        End Function
    End Class

    Public Class Serialisation
        ''' <summary>Stores the serial of the file when the validation accepts it; otherwise fails and stores nothing.</summary>
        Public Shared Sub UploadSerial(fileName As String)
            Dim content = IO.File.ReadAllText(fileName)
            Dim reason As String = String.Empty
            If SPC.Licensing.SerialValidation.Validate(content, reason) Is Nothing Then
                Throw New ApplicationException(String.Format("The serial was refused: {0}", reason))
            End If
            Helper.ConnectionFactory.ExecuteNonQuery(
                "INSERT INTO pbs_INSTAL (inst_key, inst_value) VALUES (@p0, @p1) ON CONFLICT (inst_key) DO UPDATE SET inst_value = EXCLUDED.inst_value",
                PhoebusSerialInfo.SerialKey, content)
        End Sub
    End Class

    Namespace PS
        Public Class Permission
            Private Shared ReadOnly CommonModules As String() = {"PS", "WF"}

            ''' <summary>Stops a key ("pbs.BO.MOD[.name]") whose module the serial does not license; registers the usage otherwise.</summary>
            Public Shared Sub LicenseGuard(securityKey As String)
                Dim parts = If(securityKey, String.Empty).Split("."c)
                Dim moduleCode = If(parts.Length > 2, parts(2), String.Empty)
                Dim info = PhoebusSerialInfo.FetchSerialInfo()
                If info Is Nothing OrElse Not (CommonModules.Contains(moduleCode) OrElse info.SerializedModulesDictionary.ContainsKey(moduleCode)) Then
                    Helper.ExceptionThower.BusinessRuleStop(String.Format("Module {0} is not licensed", moduleCode))
                End If
                UMR.RegModuleUsage(securityKey)
            End Sub
        End Class
    End Namespace

End Namespace
