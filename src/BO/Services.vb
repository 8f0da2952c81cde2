Namespace BO

    ''' <summary>Local folders of the report files and of the report templates.</summary>
    Public Class FlexcelRepository
        Public Shared Function GetReportFolder() As String
            Return IO.Directory.CreateDirectory(IO.Path.Combine(Helper.FileRepository.RootFolder, "Reports")).FullName
        End Function

        Public Shared Function GetTemplateFolder() As String
            Return IO.Directory.CreateDirectory(IO.Path.Combine(Helper.FileRepository.RootFolder, "Templates")).FullName
        End Function

        ''' <summary>The local template file of a family ("Sales" gives Templates/Sales.xls, where Redownload copies the server's Sales.xls).</summary>
        Public Shared Function GetTemplateName(family As String) As String
            Return IO.Path.Combine(GetTemplateFolder(), family & ".xls")
        End Function

        ''' <summary>Deletes the report files older than one day.</summary>
        Public Shared Sub RemoveOldReport()
            For Each f In IO.Directory.GetFiles(GetReportFolder())
                If IO.File.GetLastWriteTime(f) < Now.AddDays(-1) Then IO.File.Delete(f)
            Next
        End Sub
    End Class

    Public Class FlexelReporter
        ''' <summary>The shared template folder on the server: the pbs_INSTAL setting "ServerReportTemplatesFolder" (empty = none).</summary>
        Public Shared ReadOnly Property _ServerReportTemplatesFolder As String
            Get
                Return DBO.InstalValue("ServerReportTemplatesFolder", String.Empty)
            End Get
        End Property
    End Class

    Public Class GridInitialLayout
        Private Shared ReadOnly _cache As New Dictionary(Of String, String)

        Public Shared Sub InvalidateCached()
            _cache.Clear()
        End Sub
    End Class

    Public Class VariablesService
        Implements Helper.DataServices.IVariablesService
    End Class

    ' The initializers below have nothing to register beyond what the program already holds.
    Public Class PFAModuleInitializer
        Public Shared Sub Register()
        End Sub
    End Class

    Public Class PBOModuleInitializer
        Public Shared Sub Register()
        End Sub
    End Class

    Namespace HR
        Public Class ModuleInitializer
            Public Shared Sub Register()
            End Sub
        End Class
    End Namespace

    Namespace PI
        Public Class ResetBatchNo
            ''' <summary>Sets the batch-number counters of the current entity back to 0.</summary>
            Public Shared Sub DoReset()
                Helper.ConnectionFactory.ExecuteNonQuery("UPDATE pbs_BATCHNO SET last_no = 0 WHERE db_code = @p0", Helper.Context.pbsContext.CurrentBECode)
            End Sub
        End Class
    End Namespace

    Namespace DataServices
        Public Class LocalFileService
            Implements Helper.DataServices.IFileStorageService
        End Class
    End Namespace

End Namespace
