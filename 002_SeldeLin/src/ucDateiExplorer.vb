Imports System.IO
Imports System.Runtime.InteropServices

Public Class ucDateiExplorer
    ''' <summary>
    ''' Raised with the full path of the clicked folder node.
    ''' </summary>
    Public Event Verzeichniswechsel(Verzeichnis As String)

#Region " ** Private Consts, Types, Variables and Functions ** "

    ''' <summary>
    ''' Counts drive nodes added and is never reset, so the n + 2 mapping assumes Load runs once.
    ''' </summary>
    Friend nIndex As Long = 0

    Private FileExtension As String
    Private SubItemIndex As Integer
    Private DateMod As String
    Private hImgSmall As IntPtr = New IntPtr(0)
    Private hImgLarge As IntPtr = New IntPtr(0)


    ''' <summary>
    ''' Contains information about a file object.
    ''' </summary>
    Private Structure SHFILEINFO
        Dim hIcon As IntPtr                       ' : icon
        Dim iIcon As Integer                      ' : icon index
        Dim dwAttributes As Integer               ' : SFGAO_ flags
        ''' <summary>
        ''' The sizes 260 and 80 must match the Windows SHFILEINFO layout, since its size is passed
        ''' to SHGetFileInfo.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    Private shinfo As SHFILEINFO
    Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" ( _
   ByVal pszPath As String, _
   ByVal dwFileAttributes As Integer, _
   ByRef psfi As SHFILEINFO, _
   ByVal cbFileInfo As Integer, _
   ByVal uFlags As Integer) As IntPtr
    ''' <summary>
    ''' The flags are distinct bits, so adding them equals Or: &amp;H100 + &amp;H1 = &amp;H101.
    ''' </summary>
    Const SHGFI_ICON As Integer = &H100
    Const SHGFI_SMALLICON As Integer = &H1
    Const SHGFI_LARGEICON As Integer = &H0


    ''' <summary>
    ''' Get the small icon for the specified
    ''' file system object
    ''' </summary>
    Private Function GetIcon(ByVal uName As String) As Boolean
        Try
            GetIcon = False

            'clear the struct that will receive the file info
            shinfo = Nothing

            'Get the bitmap for the small icon
            hImgSmall = SHGetFileInfo(uName, 0, shinfo, Marshal.SizeOf(shinfo), SHGFI_ICON + SHGFI_SMALLICON)

            ' Any failure here is swallowed by the Catch, GetIcon returns False and no image is
            ' added.
            Dim icn As System.Drawing.Icon = Icon.FromHandle(shinfo.hIcon)

            If icn IsNot Nothing Then
                'Add the icon to the imagelist
                Me.ImageList1.Images.Add(icn)
                GetIcon = True
            Else
                GetIcon = False
            End If

        Catch
        End Try

    End Function

    ''' <summary>
    ''' Get all the folders at a given path
    ''' </summary>
    Private Sub GetFolders(ByVal TNode As TreeNode, ByVal FolderPath As String)
        Try
            Dim fname As String
            Dim cTNode As TreeNode

            ' If the folder cannot be read, a message is shown and the node gets no children.
            For Each dirName As String In Directory.GetDirectories(FolderPath)
                ' The node shows only the last path segment, e.g. "C:\Daten\Archiv" gives
                ' "Archiv"; Tag keeps the full path for loading and for the event.
                fname = dirName.Substring(dirName.LastIndexOf("\"c) + 1)
                cTNode = TNode.Nodes.Add(fname)
                cTNode.Tag = dirName

                'Add the dummy node
                cTNode.Nodes.Add("...")

                ' The Image Index of the Folder
                cTNode.ImageIndex = 0

                ' The Image Index of the folder on seletion
                cTNode.SelectedImageIndex = 1

            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub TreeView1_AfterExpand(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterExpand
    End Sub

    ''' <summary>
    ''' This proc handle the after select event of the
    ''' Treeview
    ''' </summary>
    Private Sub Treeview1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        Try
            ' A lone "..." child is the placeholder GetFolders adds; selecting the node swaps it
            ' for the real subfolders, read from the full path in Tag.
            If TreeView1.SelectedNode.Nodes.Count = 1 AndAlso TreeView1.SelectedNode.Nodes(0).Text = "..." Then
                TreeView1.SelectedNode.Nodes.Clear()
                'Populate folders
                GetFolders(DirectCast(TreeView1.SelectedNode, TreeNode), CStr(TreeView1.SelectedNode.Tag))
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' This proc handle the before expansion of nodes
    ''' </summary>
    Private Sub Treeview1_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand
        Try
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Text = "..." Then
                e.Node.Nodes.Clear()
            End If
        Catch
        End Try
    End Sub


    Private Sub TreeView1_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        Try
            ' Drive nodes carry no Tag, so for them the event passes no path.
            RaiseEvent Verzeichniswechsel(CStr(e.Node.Tag))
        Catch
        End Try
    End Sub

    Private Sub ListFiles(ByVal nodeTag As String)
        Try
            'Clear the struct that will receive the file info
            shinfo = Nothing

            ' Visual Basic compares a Nothing string equal to "", so both skip the listing.
            Select Case nodeTag
                Case Is <> Nothing

                    If Directory.Exists(nodeTag) Then
                        Try
                            Dim entry As String

                            For Each entry In Directory.GetFiles(nodeTag)

                            Next

                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If

            End Select
        Catch
        End Try
    End Sub


    Private Sub AutosizeLvColumns(ByVal lvwList As ListView)
        Dim i                 As Integer
        Dim lngWidthHeading   As Integer
        Dim lngWidthSubitems  As Integer
        Try
            With lvwList.Columns
                'when the width is -1, we resize
                'to fit the subitems
                'when the width is -2, we resize
                'to fit the heading
                For i = 0 To (.Count - 1)
                    With .Item(i)
                        ' -1 sets the width to the length
                        'of the text in the row
                        .Width = -1
                        lngWidthSubitems = .Width

                        ' -2 sets the width to the
                        'length of the column header text
                        .Width = -2
                        lngWidthHeading = .Width

                        ' Keeps the wider of the two automatic widths; assigning -2 or -1 again
                        ' makes the column recompute it.
                        If lngWidthHeading > lngWidthSubitems Then
                            .Width = -2
                        Else
                            .Width = -1
                        End If
                    End With
                Next
            End With
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' This sets up the control
    ''' </summary>
    Private Sub ucDateiExplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            TreeView1.ImageList = ImageList1

            'Const requires the fixed size string to be initialized
            shinfo.szDisplayName = New String(Chr(0), 260)
            shinfo.szTypeName = New String(Chr(0), 80)

            ' Add the drive nodes
            Dim sDrive As String
            Dim di As IO.DriveInfo

            For Each di In IO.DriveInfo.GetDrives()
                ' A drive that is not ready gets a node but no folders and no placeholder, so it
                ' has nothing to expand.
                If Not di.IsReady Then

                    'get the drive letter
                    sDrive = di.Name
                    GetIcon(sDrive)

                    With DirectCast(TreeView1.Nodes.Add(sDrive), TreeNode)
                        ' ImageList1 already holds the two folder images at indexes 0 and 1, so
                        ' each drive's icon is appended after them and drive n uses n + 2; the
                        ' third drive (n = 2) uses index 4. This holds only while GetIcon adds
                        ' exactly one image per drive.
                        .ImageIndex = CInt(nIndex + 2)
                        .SelectedImageIndex = CInt(nIndex + 2)

                    End With

                Else
                    'get the drive letter
                    sDrive = di.Name
                    GetIcon(sDrive)

                    Dim drvNode As TreeNode = TreeView1.Nodes.Add(sDrive)
                    drvNode.ImageIndex = CInt(nIndex + 2)
                    drvNode.SelectedImageIndex = CInt(nIndex + 2)

                    'populate folders
                    GetFolders(drvNode, sDrive)

                End If

                'increment index
                nIndex += 1
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    Private Sub ucDateiExplorer_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Try
            ' Leaves a 23 pixel horizontal and 20 pixel vertical margin around the tree at its 3,3
            ' offset.
            Me.TreeView1.Height = Me.Height - 20
            Me.TreeView1.Width = Me.Width - 23
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Same sizing as the Resize handler, for the host to call; keep both in step.
    ''' </summary>
    Public Sub DoResize()
        Try
            Me.TreeView1.Height = Me.Height - 20
            Me.TreeView1.Width = Me.Width - 23
        Catch

        End Try
    End Sub
#End Region

End Class
