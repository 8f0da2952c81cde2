Namespace BO
    ''' <summary>
    ''' The workstation settings, kept in Settings.PhoebusConfig beside the executable (one element per
    ''' property, values as invariant strings of their type converter; fonts through FontConverter).
    ''' Read at first use; StoreSettings and Save_RF_Settings write every property.
    ''' </summary>
    Public Class SettingsProvider
        ''' <summary>
        ''' Every public shared property of this class is a setting, found by reflection, so a new
        ''' one is reset, loaded and stored without further code.
        ''' </summary>
        Public Shared Property _Check_Integrity_On_Start As Boolean
        Public Shared Property _ActionBarMode As Integer
        Public Shared Property _ActionBarSize As Integer
        Public Shared Property _Help_Size_Width As String
        Public Shared Property _Help_Size_Height As String
        Public Shared Property _Current_Skin_Mode As String
        Public Shared Property _Current_Skin_File As String
        Public Shared Property _ShowWarning As Boolean
        Public Shared Property _DefaultLanguage As String
        Public Shared Property FunctionTree As Font
        Public Shared Property CaptionFont As Font
        Public Shared Property HeaderFont As Font
        Public Shared Property StatusText As Font
        Public Shared Property TextBox As Font
        Public Shared Property GridFont As Font
        Public Shared Property StoreSpreadAsExcel As Boolean
        Public Shared Property XLSX As Boolean
        Public Shared Property PopupStatus As Boolean
        Public Shared Property Help_File_Name As String
        Public Shared Property EnableDocLinkTracker As Boolean
        Public Shared Property LockRefRec As Boolean
        Public Shared Property Convert_Formula_To_Value As Boolean
        Public Shared Property HTMViewer As String
        Public Shared Property Convert_VNI_To_Unicode As Boolean
        Public Shared Property Using_Unicode As Boolean
        Public Shared Property InfoListSize As Integer

        ''' <summary>
        ''' Runs once before the first use of any shared member, so the settings are already read
        ''' when first touched.
        ''' </summary>
        Shared Sub New()
            LoadSettings()
        End Sub

        Private Shared Function Settings() As IEnumerable(Of Reflection.PropertyInfo)
            ' Reflection takes every public static property; the helpers are written as functions
            ' so that they stay out of the settings list.
            Return GetType(SettingsProvider).GetProperties(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
        End Function

        Friend Shared Function SettingsFile() As String
            Return IO.Path.Combine(FolderProvider.ExePath, "Settings.PhoebusConfig")
        End Function

        ''' <summary>Resets every setting to its default, then reads the values the file holds.</summary>
        Public Shared Sub LoadSettings()
            For Each p In Settings()
                ' Strings reset to "", value types to their default (False or 0), and fonts to
                ' Nothing.
                p.SetValue(Nothing, If(p.PropertyType Is GetType(String), "", If(p.PropertyType.IsValueType, Activator.CreateInstance(p.PropertyType), Nothing)))
            Next
            ' These defaults stand unless the file holds the element.
            _ShowWarning = True
            _DefaultLanguage = "EN"
            _Help_Size_Width = "800"
            _Help_Size_Height = "600"
            Try
                ' With no file every setting keeps its default.
                If Not IO.File.Exists(SettingsFile) Then Return
                Dim root = XElement.Load(SettingsFile)
                For Each p In Settings()
                    Dim el = root.Element(p.Name)
                    ' A missing element keeps the reset value; a value that fails conversion ends
                    ' the loop, so later settings keep their defaults and the error is only
                    ' logged.
                    If el IsNot Nothing Then p.SetValue(Nothing, ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(el.Value))
                Next
            Catch ex As Exception
                Helper.TextLogger.Log(ex)
            End Try
        End Sub

        Public Shared Sub StoreSettings()
            Dim root As New XElement("Settings")
            For Each p In Settings()
                Dim v = p.GetValue(Nothing)
                ' Properties that are Nothing, such as fonts never set, get no element and so load
                ' back as Nothing.
                If v IsNot Nothing Then root.Add(New XElement(p.Name, ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertToInvariantString(v)))
            Next
            Try
                ' A failed save is logged, not thrown, so the caller cannot tell that it failed.
                root.Save(SettingsFile)
            Catch ex As Exception
                Helper.TextLogger.Log(ex)
            End Try
        End Sub

        Public Shared Sub Save_RF_Settings()
            StoreSettings()
        End Sub
    End Class
End Namespace
