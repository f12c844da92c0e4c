Public Class clsUserRights
    ''' <summary>
    ''' Reports the rights of the current Windows user on one file or directory. Rules for the user
    ''' SID and for every group SID are merged.
    ''' </summary>
    Public Class UserAccessRights
        ''' <summary>
        ''' stores the fileinfo of the path
        ''' </summary>
        Private pFileInfo As IO.FileInfo

        ''' <summary>
        ''' stores the rights queried from the path
        ''' </summary>
        Private pRights As Dictionary(Of String, AccessRight)

        ''' <summary>
        ''' stores the windows identity of the currently logged in user
        ''' </summary>
        Private pUser As System.Security.Principal.WindowsIdentity

        ''' <summary>
        ''' initializes a new instance of the UserAccessRights class
        ''' </summary>
        ''' <param name="path">path</param>
        Public Sub New(path As String)
            ' A missing path is classified by its extension: no extension gives
            ' DirectoryNotFoundException, any extension gives FileNotFoundException. A missing
            ' file without an extension is therefore reported as a directory, and neither
            ' exception carries the path.
            If Not IO.File.Exists(path) AndAlso Not IO.Directory.Exists(path) Then
                If String.IsNullOrEmpty(IO.Path.GetExtension(path)) Then
                    Throw New IO.DirectoryNotFoundException()
                Else
                    Throw New IO.FileNotFoundException()
                End If
            End If

            pFileInfo = New IO.FileInfo(path)
            pUser = System.Security.Principal.WindowsIdentity.GetCurrent()
            pRights = New Dictionary(Of String, AccessRight)()
            ' Every enum name gets its own entry, so each property lookup below finds its key.
            ' Aliases such as ReadData and ListDirectory share one value. InitializeRights fills
            ' both keys the same way, so it does not matter which name ToString returns.
            For Each s As String In [Enum].GetNames(GetType(System.Security.AccessControl.FileSystemRights))
                pRights.Add(s, New AccessRight())
            Next

            ' Rights are read once here and do not follow later permission changes unless Path is
            ' set again.
            InitializeRights()
        End Sub

        ''' <summary>
        ''' gets a value indicating whether the current user can append data to existing files
        ''' </summary>
        Public ReadOnly Property CanAppendData() As Boolean
            Get
                ' Deny wins over Allow, whatever order the rules were read in. A right with no
                ' matching rule for the user or a group reads False.
                Return If(pRights(System.Security.AccessControl.FileSystemRights.AppendData.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.AppendData.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can create, delete and modify the accessrights of the current path
        ''' </summary>
        Public ReadOnly Property CanChangePermissions() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ChangePermissions.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ChangePermissions.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can create new directories
        ''' </summary>
        Public ReadOnly Property CanCreateDirectories() As Boolean
            Get
                ' CreateDirectories has the same value as AppendData in FileSystemRights, so this
                ' reports the same flag as CanAppendData.
                Return If(pRights(System.Security.AccessControl.FileSystemRights.AppendData.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.AppendData.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can create new files and replace old ones
        ''' </summary>
        Public ReadOnly Property CanCreateFiles() As Boolean
            Get
                ' CreateFiles has the same value as WriteData, so this always equals CanWriteData.
                Return If(pRights(System.Security.AccessControl.FileSystemRights.WriteData.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.WriteData.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can delete the current file or directory
        ''' </summary>
        Public ReadOnly Property CanDelete() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.[Delete].ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.[Delete].ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can delete files in the current directory
        ''' </summary>
        Public ReadOnly Property CanDeleteSubdirectoriesAndFiles() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.DeleteSubdirectoriesAndFiles.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.DeleteSubdirectoriesAndFiles.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether a file can be run by the current user
        ''' </summary>
        Public ReadOnly Property CanExecuteFile() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ExecuteFile.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ExecuteFile.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user has full control over the current file or directory
        ''' </summary>
        Public ReadOnly Property CanFullControl() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.FullControl.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.FullControl.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether a directories content can be listed by the current user
        ''' </summary>
        Public ReadOnly Property CanListDirectory() As Boolean
            Get
                ' ListDirectory has the same value as ReadData, so this always equals CanReadData.
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ReadData.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ReadData.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can modify
        ''' </summary>
        Public ReadOnly Property CanModify() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.Modify.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.Modify.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can read the current file or directory
        ''' </summary>
        Public ReadOnly Property CanRead() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.Read.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.Read.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can read and execute the current file
        ''' </summary>
        Public ReadOnly Property CanReadAndExecute() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ReadAndExecute.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ReadAndExecute.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the attributes of the current file or directory can be read for the current user 
        ''' </summary>
        Public ReadOnly Property CanReadAttributes() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ReadAttributes.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ReadAttributes.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can read data from files in the current directory
        ''' </summary>
        Public ReadOnly Property CanReadData() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ReadData.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ReadData.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can read extended attributes of the current file or directory
        ''' </summary>
        Public ReadOnly Property CanReadExtendedAttributes() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ReadExtendedAttributes.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ReadExtendedAttributes.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can read permission related information from the current file 
        ''' or directory
        ''' </summary>
        Public ReadOnly Property CanReadPermissions() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ReadPermissions.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ReadPermissions.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can synchronize
        ''' </summary>
        Public ReadOnly Property CanSynchronize() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.Synchronize.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.Synchronize.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can take ownership of a file or directory
        ''' </summary>
        Public ReadOnly Property CanTakeOwnership() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.TakeOwnership.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.TakeOwnership.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can traverse the current directory
        ''' </summary>
        Public ReadOnly Property CanTraverse() As Boolean
            Get
                ' Traverse has the same value as ExecuteFile, so this always equals
                ' CanExecuteFile.
                Return If(pRights(System.Security.AccessControl.FileSystemRights.ExecuteFile.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.ExecuteFile.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user has write permissions within the current directory
        ''' </summary>
        Public ReadOnly Property CanWrite() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.Write.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.Write.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user has write attributes permissions within the current directory
        ''' </summary>
        Public ReadOnly Property CanWriteAttributes() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.WriteAttributes.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.WriteAttributes.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can overwrite files in the current directory
        ''' </summary>
        Public ReadOnly Property CanWriteData() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.WriteData.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.WriteData.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets a value indicating whether the current user can write extended attributes of the current file or directory
        ''' </summary>
        Public ReadOnly Property CanWriteExtendedAttributes() As Boolean
            Get
                Return If(pRights(System.Security.AccessControl.FileSystemRights.WriteExtendedAttributes.ToString()).Deny, False, pRights(System.Security.AccessControl.FileSystemRights.WriteExtendedAttributes.ToString()).Allow)
            End Get
        End Property

        ''' <summary>
        ''' gets or sets the path of the file or directory
        ''' </summary>
        Public Property Path() As String
            Get
                ' FullName is absolute, so a relative path given to New comes back resolved
                ' against the current directory.
                Return pFileInfo.FullName
            End Get
            Set(value As String)
                pFileInfo = New IO.FileInfo(value)
                ' Unlike the constructor, the setter does not check that the path exists.
                ' InitializeRights only ever sets flags to True, so flags found for the previous
                ' path stay set.
                InitializeRights()
            End Set
        End Property


        ''' <summary>
        ''' checks whether the given filesystemaccessrule contains the current right
        ''' </summary>
        ''' <param name="right">right to check</param>
        ''' <param name="rule">rule to check in</param>
        ''' <returns>true, if the rule applies to the given right, false otherwise</returns>
        Private Function Contains(right As String, rule As System.Security.AccessControl.FileSystemAccessRule) As Boolean
            Dim checkfor As System.Security.AccessControl.FileSystemRights = CType([Enum].Parse(GetType(System.Security.AccessControl.FileSystemRights), right), System.Security.AccessControl.FileSystemRights)
            ' A right counts only when this single rule holds all of its bits, so a composite
            ' right needs one rule that covers all of them. Example: Read is 131209 (ReadData 1,
            ' ReadExtendedAttributes 8, ReadAttributes 128, ReadPermissions 131072). A rule
            ' granting only ReadData gives 131209 And 1 = 1, which is not 131209, so Read is not
            ' marked.
            Return (checkfor And rule.FileSystemRights) = checkfor
        End Function

        ''' <summary>
        ''' gets a string containing all rights the current user has the accessright on the given path
        ''' </summary>
        ''' <returns>the rights</returns>
        Public Function GetAllowedRights() As String
            Return Me.GetRights(True)
        End Function

        ''' <summary>
        ''' gets a string containing all rights the current user has not the accessright
        ''' </summary>
        ''' <returns>the rights</returns>
        Public Function GetDeniedRights() As String
            Return Me.GetRights(False)
        End Function

        ''' <summary>
        ''' gets a string containing the given rights
        ''' </summary>
        ''' <param name="rightState">boolean value to specify which rights to return</param>
        ''' <returns>rights with the given state</returns>
        Private Function GetRights(rightState As Boolean) As String
            Dim sb As New System.Text.StringBuilder()
            Dim rights As Boolean
            ' Every public readable property whose name starts with "Can" is listed, so a new Can
            ' property joins these strings without further changes. A value that is not Boolean is
            ' skipped by TryParse. The order follows GetProperties, which is not guaranteed.
            For Each pi As System.Reflection.PropertyInfo In Me.[GetType]().GetProperties()
                If pi.Name.StartsWith("Can") AndAlso pi.CanRead AndAlso Boolean.TryParse(pi.GetValue(Me, Nothing).ToString(), rights) AndAlso rights = rightState Then
                    ' Substring(3) drops the "Can" prefix, e.g. CanReadData becomes "ReadData; ".
                    sb.Append(pi.Name.Substring(3) & "; ")
                End If
            Next
            ' Removes the trailing "; ". With no match the result is an empty string.
            If sb.Length > 2 Then
                sb.Remove(sb.Length - 2, 2)
            End If

            Return sb.ToString()
        End Function

        ''' <summary>
        ''' initializes the rights currently allowed or denied to the user on the given path
        ''' </summary>
        Private Sub InitializeRights()
            ' Without a user SID no rule can match, so the flags stay as they are and a fresh
            ' instance reads False everywhere. Mono gives no user SID (NotImplementedException), and
            ' no right can be confirmed then either.
            Try
                If pUser.User Is Nothing Then Return
            Catch ex As NotImplementedException
                Return
            End Try
            ' An empty path clears every flag instead of reading rules.
            If String.IsNullOrEmpty(Me.Path) Then
                Me.ResetRights()
                Return
            End If
            ' Both explicit and inherited rules are read, with identities as SecurityIdentifier.
            ' That lets them be compared directly with the user SID and the group SIDs below.
            Dim rules As System.Security.AccessControl.AuthorizationRuleCollection = pFileInfo.GetAccessControl().GetAccessRules(True, True, Type.[GetType]("System.Security.Principal.SecurityIdentifier"))
            'first of all: deny and allow rights set for the specific user
            For i As Integer = 0 To rules.Count - 1
                Dim rule As System.Security.AccessControl.FileSystemAccessRule = rules(i)
                'check if the accessrule applies to the current user
                If pUser.User.Equals(rule.IdentityReference) Then
                    ' Contains parses each name back to its value, so aliased names end up with
                    ' the same flags.
                    For Each s As String In [Enum].GetNames(GetType(System.Security.AccessControl.FileSystemRights))
                        If Contains(s, rule) Then
                            If System.Security.AccessControl.AccessControlType.Deny = rule.AccessControlType Then
                                Me.pRights(s).Deny = True
                            Else
                                Me.pRights(s).Allow = True
                            End If
                        End If
                    Next
                End If
            Next

            'secondly: deny and allow rights set for the groups the user belongs to
            Dim usergroups As System.Security.Principal.IdentityReferenceCollection = pUser.Groups
            ' The order of the user pass and the group pass does not change the result. Allow and
            ' Deny are kept as separate flags, and Deny is resolved only when a property is read.
            For i As Integer = 0 To usergroups.Count - 1
                For ii As Integer = 0 To rules.Count - 1
                    Dim rule As System.Security.AccessControl.FileSystemAccessRule = rules(ii)
                    'check if the accessrule applies to one of the groups the user belongs to
                    If usergroups(i).Equals(rule.IdentityReference) Then
                        For Each s As String In [Enum].GetNames(GetType(System.Security.AccessControl.FileSystemRights))
                            If Contains(s, rule) Then
                                If System.Security.AccessControl.AccessControlType.Deny = rule.AccessControlType Then
                                    Me.pRights(s).Deny = True
                                Else
                                    Me.pRights(s).Allow = True
                                End If
                            End If
                        Next
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' resets the current rights
        ''' </summary>
        Private Sub ResetRights()
            ' Only the flags are cleared; the keys stay so the property lookups still find them.
            For Each value As AccessRight In pRights.Values
                value.Allow = False
                value.Deny = False
            Next
        End Sub

        ''' <summary>
        ''' specifies an accessright
        ''' </summary>
        Private Class AccessRight
            ''' <summary>
            ''' Both flags may be True at once when rules for the user and its groups disagree; the
            ''' Can properties resolve that.
            ''' </summary>
            Private pAllow As Boolean
            Private pDeny As Boolean

            ''' <summary>
            ''' stores whether the right is denied
            ''' </summary>
            Public Property Deny() As Boolean
                Get
                    Return pDeny
                End Get
                Set(value As Boolean)
                    pDeny = value
                End Set
            End Property

            ''' <summary>
            ''' stores whether the right is allowed
            ''' </summary>
            Public Property Allow() As Boolean
                Get
                    Return pAllow
                End Get
                Set(value As Boolean)
                    pAllow = value
                End Set
            End Property
        End Class
    End Class
End Class
