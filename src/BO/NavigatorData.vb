Namespace BO

    ''' <summary>A user-defined business form (table pbs_PBF).</summary>
    Public Class PBFInfo
        ''' <summary>
        ''' PbfCode is the key that GetFunctionTreeForms uses to build its code-to-form dictionary,
        ''' so two rows with the same pbf_code make ToDictionary throw an ArgumentException.
        ''' </summary>
        Public ReadOnly Property PbfCode As String
        Public ReadOnly Property Text As String
        Public ReadOnly Property ToolTips As String
        ''' <summary>
        ''' Matched against the PbfCode of the other rows; a code that matches no row, or matches
        ''' the form's own code, leaves the form a root.
        ''' </summary>
        Public ReadOnly Property ParentCode As String
        Public ReadOnly Property FunctionTree As Boolean
        ''' <summary>
        ''' Filled only by GetFunctionTreeForms while it walks the list in pbf_code order, so
        ''' children come sorted by code.
        ''' </summary>
        Public ReadOnly Property MyChildren As New List(Of PBFInfo)
        ''' <summary>
        ''' Starts True and is cleared only by GetFunctionTreeForms once a parent is found; being
        ''' Friend, only code in this assembly can change it.
        ''' </summary>
        Friend _isRoot As Boolean = True

        Public ReadOnly Property IsRoot As Boolean
            Get
                Return _isRoot
            End Get
        End Property

        Public ReadOnly Property HasChildren As Boolean
            Get
                Return MyChildren.Count > 0
            End Get
        End Property

        ''' <summary>
        ''' Every column must be non-null, because CStr or CBool of DBNull.Value throws
        ''' InvalidCastException.
        ''' </summary>
        Friend Sub New(row As DataRow)
            _PbfCode = CStr(row("pbf_code"))
            _Text = CStr(row("pbf_text"))
            _ToolTips = CStr(row("tooltips"))
            _ParentCode = CStr(row("parent_code"))
            _FunctionTree = CBool(row("function_tree"))
        End Sub
    End Class

    Public Class PBFInfoList
        ''' <summary>
        ''' Built on the first call and kept until InvalidateCache sets it to Nothing, so pbs_PBF
        ''' edits show only after an invalidation.
        ''' </summary>
        Private Shared _cache As List(Of PBFInfo)

        Public Shared Sub InvalidateCache()
            _cache = Nothing
        End Sub

        ''' <summary>All forms by code (the tree skips those whose FunctionTree is off).</summary>
        Public Shared Function GetFunctionTreeForms() As List(Of PBFInfo)
            If _cache Is Nothing Then
                ' Ordering by pbf_code here fixes the order of both the returned list and each
                ' MyChildren list.
                Dim list = (From r In Helper.ConnectionFactory.GetTable("SELECT * FROM pbs_PBF ORDER BY pbf_code").Rows.Cast(Of DataRow)()
                            Select New PBFInfo(r)).ToList()
                ' A form whose parent is in the list hangs under it and is not a root.
                Dim byCode = list.ToDictionary(Function(i) i.PbfCode)
                For Each info In list
                    Dim parent As PBFInfo = Nothing
                    ' The self check keeps a row whose parent_code equals its own code from
                    ' becoming its own child; that row stays a root. Example: A with parent "A"
                    ' stays a root, while B with parent "A" lands in A.MyChildren and loses root
                    ' status.
                    If byCode.TryGetValue(info.ParentCode, parent) AndAlso parent IsNot info Then
                        parent.MyChildren.Add(info)
                        info._isRoot = False
                    End If
                Next
                ' The cached list holds every form, children included, so a caller that wants only
                ' the top level filters on IsRoot.
                _cache = list
            End If
            Return _cache
        End Function
    End Class

    Public Class LOOKUPInfo
        Public ReadOnly Property Code As String
        Public ReadOnly Property Descriptn As String
        Public ReadOnly Property Suspense As String

        ''' <summary>
        ''' As with PBFInfo, code, descriptn and suspense must be non-null or CStr throws.
        ''' </summary>
        Friend Sub New(row As DataRow)
            _Code = CStr(row("code"))
            _Descriptn = CStr(row("descriptn"))
            _Suspense = CStr(row("suspense"))
        End Sub
    End Class

    Public Class LOOKUPInfoList
        ''' <summary>The entries of a lookup category (table pbs_LOOKUP), by code. The flag is not used.</summary>
        Public Shared Function GetLOOKUPInfoList_ByCategory(category As String, flag As Boolean) As List(Of LOOKUPInfo)
            ' Nothing is cached here: each call rereads pbs_LOOKUP, and a category with no rows
            ' gives an empty list.
            Return (From r In Helper.ConnectionFactory.GetTable("SELECT * FROM pbs_LOOKUP WHERE category = @p0 ORDER BY code", category).Rows.Cast(Of DataRow)()
                    Select New LOOKUPInfo(r)).ToList()
        End Function
    End Class

    Namespace Gadget

        ''' <summary>A dashboard link (table pbs_DBL).</summary>
        Public Class DBLInfo
            ''' <summary>
            ''' Key of the id dictionary in GetDBLInfoList, so duplicate dbl_id values make that
            ''' call throw.
            ''' </summary>
            Public ReadOnly Property DblId As String
            Public ReadOnly Property Text As String
            Public ReadOnly Property LinkText As String
            Public ReadOnly Property Descriptn As String
            ''' <summary>An HTML colour (name or #rrggbb).</summary>
            Public ReadOnly Property Color As String
            Public ReadOnly Property Entity As String
            Public ReadOnly Property ParentDbl As String
            Public ReadOnly Property Hide As Boolean
            ''' <summary>
            ''' Filled only by GetDBLInfoList, in dbl_id order.
            ''' </summary>
            Public ReadOnly Property MyChildren As New List(Of DBLInfo)

            Public ReadOnly Property HasChildren As Boolean
                Get
                    Return MyChildren.Count > 0
                End Get
            End Property

            Friend Sub New(row As DataRow)
                _DblId = CStr(row("dbl_id"))
                _Text = CStr(row("dbl_text"))
                _LinkText = CStr(row("link_text"))
                _Descriptn = CStr(row("descriptn"))
                _Color = CStr(row("color"))
                _Entity = CStr(row("entity"))
                _ParentDbl = CStr(row("parent_dbl"))
                _Hide = CBool(row("hide"))
            End Sub
        End Class

        Public Class DBLInfoList
            Private Shared _cache As List(Of DBLInfo)

            Public Shared Sub InvalidateCache()
                _cache = Nothing
            End Sub

            ''' <summary>All links by id, each hung under its ParentDbl.</summary>
            Public Shared Function GetDBLInfoList() As List(Of DBLInfo)
                ' Kept until InvalidateCache, like the PBFInfo cache.
                If _cache Is Nothing Then
                    Dim list = (From r In Helper.ConnectionFactory.GetTable("SELECT * FROM pbs_DBL ORDER BY dbl_id").Rows.Cast(Of DataRow)()
                                Select New DBLInfo(r)).ToList()
                    Dim byId = list.ToDictionary(Function(i) i.DblId)
                    For Each info In list
                        Dim parent As DBLInfo = Nothing
                        ' There is no root flag here, so a child stays in the top-level list as
                        ' well as under its parent; a self-parented link is not added to its own
                        ' children.
                        If byId.TryGetValue(info.ParentDbl, parent) AndAlso parent IsNot info Then parent.MyChildren.Add(info)
                    Next
                    _cache = list
                End If
                Return _cache
            End Function

            ''' <summary>The visible link whose LinkText is the module code (case-insensitive).</summary>
            Public Shared Function HavingLink(moduleCode As String, ByRef info As DBLInfo) As Boolean
                ' Searches the whole cached list, children included; on several matches the lowest
                ' dbl_id wins, and hidden links never match.
                info = GetDBLInfoList().FirstOrDefault(Function(i) Not i.Hide AndAlso String.Equals(i.LinkText, moduleCode, StringComparison.OrdinalIgnoreCase))
                Return info IsNot Nothing
            End Function
        End Class

    End Namespace

End Namespace
