' Provides a Windows Forms dialog that uses IMAPI2 to burn a prepared export folder to optical
' media and, on request, to quick-erase rewritable media first. On load it puts one recorder COM
' object per drive into the device combo box; choosing a drive lists its supported profiles, and
' MediumErkennen stores the free space of the inserted media so that UpdateCapacity can compare it
' with the summed size of the listed items. The list items only drive that capacity bar: the burn
' itself takes the Brennen\DatenExport folder under Tempverzeichnis. Button1_Click starts two
' BackgroundWorker instances, one to erase and one to burn, passing them only the recorder ID
' string. The burn worker and its IMAPI event handlers share the one _burnData object, which
' ProgressChanged reads on the UI thread to update labels and bars.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports IMAPI2.Interop
Imports SeldeLin.MediaItems

''' <summary>
''' Holds the busy flags and burn options that the UI thread writes and the worker threads read, so
''' they must be set before RunWorkerAsync is called.
''' </summary>
Public Class frmCDBrennen

#Region "Constants (Programm)"
    ''' <summary>
    ''' Passed as ClientName to both the data writer and the eraser, which use it to identify this
    ''' application to IMAPI.
    ''' </summary>
    Private Const _ClientName As String = "vbBurnMedia"
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Free space on the current media in bytes, set by MediumErkennen; zero means unknown or
    ''' unsupported media, and UpdateCapacity then leaves the capacity bar untouched.
    ''' </summary>
    Private _totalDiscSize As Long
    ''' <summary>
    ''' Set in Button1_Click when a burn starts and cleared in the burn completed handler; while it
    ''' is true a further Button1 click cancels instead of starting a second burn.
    ''' </summary>
    Private _isBurning As Boolean
    ''' <summary>
    ''' Set when an erase starts and cleared when the format worker completes; tabControl1_Selecting
    ''' reads it together with _isBurning.
    ''' </summary>
    Private _isFormatting As Boolean
    ''' <summary>
    ''' Applied to the writer through its IBurnVerification interface in the burn DoWork; starts at
    ''' 0 and is changed only by comboBoxVerification_SelectedIndexChanged.
    ''' </summary>
    Private _verificationLevel As IMAPI_BURN_VERIFICATION_LEVEL = 0
    ''' <summary>
    ''' Copied to ForceMediaToBeClosed on the worker thread; Button1_Click sets it to True before
    ''' every burn.
    ''' </summary>
    Private _closeMedia As Boolean
    ''' <summary>
    ''' Read in the burn worker's Finally block; Button1_Click sets it to True before every burn, so
    ''' the drive ejects after each burn attempt.
    ''' </summary>
    Private _ejectMedia As Boolean
    ''' <summary>
    ''' Zu Anfang angelegtes Objekt, welches bei der Erstellung des Datenträger-Abbilds verwendet wird.
    ''' Das Objekt BurnData wird im Hintergrund ausgewertet.
    ''' </summary>
    Private _burnData As BurnData = New BurnData()
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Both workers are wired here with AddHandler, so their handlers below carry no Handles
    ''' clause.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' Create our background worker and configure it.  
        With backgroundBurnWorker
            ' ReportProgress throws InvalidOperationException unless this is True, and the IMAPI
            ' update handlers rely on it.
            .WorkerReportsProgress = True
            ' CancelAsync throws InvalidOperationException unless cancellation support is enabled.
            .WorkerSupportsCancellation = True
        End With
        AddHandler backgroundBurnWorker.DoWork, AddressOf backgroundBurnWorker_DoWork
        AddHandler backgroundBurnWorker.ProgressChanged, AddressOf backgroundBurnWorker_ProgressChanged
        AddHandler backgroundBurnWorker.RunWorkerCompleted, AddressOf backgroundBurnWorker_RunWorkerCompleted

        ' Create our background worker for formatting rewritable media
        'and configure it.
        With backgroundFormatWorker
            .WorkerReportsProgress = True
            .WorkerSupportsCancellation = True
        End With
        ' Same setup for the erase worker, whose progress comes from discFormatErase_Update.
        AddHandler backgroundFormatWorker.DoWork, AddressOf backgroundFormatWorker_DoWork
        AddHandler backgroundFormatWorker.ProgressChanged, AddressOf backgroundFormatWorker_ProgressChanged
        AddHandler backgroundFormatWorker.RunWorkerCompleted, AddressOf backgroundFormatWorker_RunWorkerCompleted
    End Sub
#End Region

#Region "Form Event Handler"
    ''' <summary>
    ''' If IMAPI reports an unsupported environment, the method returns before the status labels are
    ''' cleared and before UpdateCapacity runs.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Takes the form out of the always-on-top state so message boxes and other windows can
        ' cover it.
        Me.TopMost = False
        ' Declared outside the Try so the Finally block can release the enumerator even when
        ' creation or enumeration fails.
        Dim dm As MsftDiscMaster2 = Nothing

        Try
            ' Create a new Multimedia.MsftDiscMaster Object.
            dm = New MsftDiscMaster2Class()

            ' Ensure that the current environment supports IMAPI.
            If Not dm.IsSupportedEnvironment Then Return

            ' Populate the combo box with the IDs that identify the disc devices on the computer.
            For Each device As String In dm
                ' Each device ID gets its own recorder object that stays alive in the combo box
                ' until MainForm_FormClosing releases it.
                Dim recorder As New MsftDiscRecorder2Class()
                recorder.InitializeDiscRecorder(device)

                ' The combo box shows these COM objects through devicesComboBox_Format, not
                ' through their ToString.
                devicesComboBox.Items.Add(recorder)
            Next

            ' Setting the index raises SelectedIndexChanged, which fills supportedMediaLabel for
            ' the first drive.
            If devicesComboBox.Items.Count > 0 Then
                Try
                    devicesComboBox.SelectedIndex = 0
                Catch
                    ' Do nothing on error.
                End Try
            End If
        Catch ex As COMException
            ' The error code goes into the title; the Return skips clearing the status labels, but
            ' the Finally block still releases the enumerator.
            MessageBox.Show(ex.Message, String.Format("Error:{0} - Bitte installieren Sie IMAPI2", ex.ErrorCode), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Finally
            ' Releases only the enumerator; the recorder objects added to the combo box stay in
            ' use.
            If dm IsNot Nothing Then Marshal.ReleaseComObject(dm)
        End Try

        labelStatusText.Text = String.Empty
        labelFormatStatusText.Text = String.Empty

        ' Has no effect while _totalDiscSize is still zero, which holds until MediumErkennen has
        ' measured the media.
        Me.UpdateCapacity()
    End Sub

    ''' <summary>
    ''' Releases the recorder COM objects created in frmMain_Load; any exception is swallowed so the
    ''' form can still close.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Each combo box item is a recorder object added in frmMain_Load.
            For Each recorder As MsftDiscRecorder2 In devicesComboBox.Items
                If recorder IsNot Nothing Then Marshal.ReleaseComObject(recorder)
            Next
        Catch
            ' Do nothing on error.
        End Try
    End Sub

    ''' <summary>
    ''' Owner-drawn list: each iMediaItem is painted as a 16-pixel icon followed by its ToString
    ''' text.
    ''' </summary>
    Private Sub listBoxFiles_DrawItem(sender As Object, e As DrawItemEventArgs) Handles listBoxFiles.DrawItem
        ' DirectCast on an item that is not an iMediaItem throws InvalidCastException instead of
        ' yielding Nothing.
        Dim myFile As iMediaItem = DirectCast(listBoxFiles.Items(e.Index), iMediaItem)
        If myFile IsNot Nothing Then
            ' Draw the background.
            e.DrawBackground()
            ' Draw the focus rectangle.
            If (e.State And DrawItemState.Focus) <> 0 Then e.DrawFocusRectangle()

            ' Draw the file's icon.
            If myFile.FileIconImage IsNot Nothing Then e.Graphics.DrawImage(myFile.FileIconImage, New Rectangle(4, e.Bounds.Y + 4, 16, 16))

            ' Draw the text.
            Dim layoutRect As New RectangleF(e.Bounds.X + 24, e.Bounds.Y, e.Bounds.Width - 24, e.Bounds.Height)
            ' A fixed 11-point generic sans-serif font is used rather than the list box's own Font
            ' property.
            Dim drawFont As New Font(FontFamily.GenericSansSerif, 11)
            Dim drawFormat As New StringFormat()
            ' Centres the text vertically in the item height, aligns it left, and cuts long names
            ' with an ellipsis.
            drawFormat.LineAlignment = StringAlignment.Center
            drawFormat.Alignment = StringAlignment.Near
            drawFormat.Trimming = StringTrimming.EllipsisCharacter

            ' The item's ToString supplies the displayed name.
            e.Graphics.DrawString(myFile.ToString(), drawFont, New SolidBrush(e.ForeColor), layoutRect, drawFormat)
        End If
    End Sub

#End Region

#Region "Add and Remove Files"

    ''' <summary>
    ''' Wraps the path in a FileItem so its SizeOnDisc counts toward the capacity bar; the file is
    ''' not copied anywhere by this method.
    ''' </summary>
    Public Sub AddFile(ByVal MyFile As String)
        Dim file As New MediaItems.FileItem(MyFile)
        listBoxFiles.Items.Add(file)
        Me.UpdateCapacity()
    End Sub
    ''' <summary>
    ''' Same as AddFile, but wraps the path in a DirectoryItem.
    ''' </summary>
    Public Sub AddFolder(ByVal MyFolder As String)
        Dim file As New MediaItems.DirectoryItem(MyFolder)
        listBoxFiles.Items.Add(file)
        Me.UpdateCapacity()
    End Sub

    ''' <summary>
    ''' Does nothing when no item is selected or when the user answers No; otherwise it removes the
    ''' item and recomputes the capacity.
    ''' </summary>
    Public Sub RemoveFile()
        Dim myFile As iMediaItem = DirectCast(listBoxFiles.SelectedItem, iMediaItem)
        If myFile IsNot Nothing Then
            Dim result As DialogResult = _
                MessageBox.Show("Sind Sie sicher, dass Sie das Dokument " + myFile.ToString() + " entfernen möchten?", "Dokument entfernen", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = System.Windows.Forms.DialogResult.Yes Then
                listBoxFiles.Items.Remove(myFile)
                Me.UpdateCapacity()
            End If
        End If
    End Sub
#End Region

#Region "Tab 1 - Media Information Functions"
    ''' <summary>
    ''' Checks whether the chosen drive can write data discs and lists its supported profiles, e.g.
    ''' profiles for CD-R and CD-RW give "CD-R, CD-RW".
    ''' </summary>
    Private Sub devicesComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles devicesComboBox.SelectedIndexChanged
        If devicesComboBox.SelectedIndex <> -1 Then
            Dim recorder As MsftDiscRecorder2 = DirectCast(devicesComboBox.Items(devicesComboBox.SelectedIndex), MsftDiscRecorder2)
            Me.supportedMediaLabel.Text = String.Empty

            Dim format As IDiscFormat2Data = Nothing
            Try
                ' A fresh data writer is used only for the checks and is released in Finally,
                ' including on the early Return.
                format = New MsftDiscFormat2Data()
                ' For an unsupported recorder the label stays empty and a message box is shown.
                If Not format.IsRecorderSupported(recorder) Then
                    MessageBox.Show("Recorder wird nicht unterstützt", format.ClientName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If

                ' Build string of which profile types are supported
                Dim profileBuilder As New System.Text.StringBuilder()
                ' SupportedProfiles returns an Object array; For Each converts each element to
                ' Integer before the lookup.
                Dim profiles() As Object = recorder.SupportedProfiles
                For Each p As Integer In profiles
                    Dim addedProfile As String = GetProfileTypeString(p)
                    ' GetProfileTypeString returns an empty string for unlisted profiles, so those
                    ' are skipped rather than shown as blanks.
                    If Not String.IsNullOrEmpty(addedProfile) Then
                        ' Puts a separator only before the second and later names.
                        If profileBuilder.Length > 0 Then
                            profileBuilder.Append(", ")
                        End If
                        profileBuilder.Append(addedProfile)
                    End If
                Next
                Me.supportedMediaLabel.Text = profileBuilder.ToString()
            Catch ex As COMException
                ' Any COM failure replaces the whole list with a fixed message.
                Me.supportedMediaLabel.Text = "Error getting supported types"
            Finally
                If format IsNot Nothing Then Marshal.ReleaseComObject(format)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Maps the physical media type reported by the writer to display text; unlisted values fall
    ''' through to "Unknown Media Type", so the result is never empty.
    ''' </summary>
    Private Shared Function GetMediaTypeString(ByVal mediaType As IMAPI_MEDIA_PHYSICAL_TYPE) As String
        Select Case mediaType
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_UNKNOWN
                Return "Unknown Media Type"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_CDROM
                Return "CD-ROM"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_CDR
                Return "CD-R"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_CDRW
                Return "CD-RW"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDROM
                Return "DVD ROM"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDRAM
                Return "DVD-RAM"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSR
                Return "DVD+R"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW
                Return "DVD+RW"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSR_DUALLAYER
                Return "DVD+R Dual Layer"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDDASHR
                Return "DVD-R"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDDASHRW
                Return "DVD-RW"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDDASHR_DUALLAYER
                Return "DVD-R Dual Layer"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DISK
                Return "random-access writes"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_DVDPLUSRW_DUALLAYER
                Return "DVD+RW DL"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_HDDVDROM
                Return "HD DVD-ROM"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_HDDVDR
                Return "HD DVD-R"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_HDDVDRAM
                Return "HD DVD-RAM"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_BDROM
                Return "Blu-ray DVD (BD-ROM)"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_BDR
                Return "Blu-ray media"
            Case IMAPI_MEDIA_PHYSICAL_TYPE.IMAPI_MEDIA_TYPE_BDRE
                Return "Blu-ray Rewritable media"
            Case Else
                Return "Unknown Media Type"
        End Select
    End Function

    ''' <summary>
    ''' Unlike GetMediaTypeString, returns String.Empty for unlisted profiles, which the profile
    ''' loop uses as its skip signal.
    ''' </summary>
    Public Shared Function GetProfileTypeString(ByVal profileType As IMAPI_PROFILE_TYPE) As String
        Select Case profileType
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_CD_RECORDABLE
                Return "CD-R"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_CD_REWRITABLE
                Return "CD-RW"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVDROM
                Return "DVD ROM"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_DASH_RECORDABLE
                Return "DVD-R"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_RAM
                Return "DVD-RAM"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_PLUS_R
                Return "DVD+R"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_PLUS_RW
                Return "DVD+RW"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_PLUS_R_DUAL
                Return "DVD+R Dual Layer"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_DASH_REWRITABLE
                Return "DVD-RW"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_DASH_RW_SEQUENTIAL
                Return "DVD-RW Sequential"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_DASH_R_DUAL_SEQUENTIAL
                Return "DVD-R DL Sequential"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_DASH_R_DUAL_LAYER_JUMP
                Return "DVD-R Dual Layer"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_DVD_PLUS_RW_DUAL
                Return "DVD+RW DL"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_HD_DVD_ROM
                Return "HD DVD-ROM"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_HD_DVD_RECORDABLE
                Return "HD DVD-R"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_HD_DVD_RAM
                Return "HD DVD-RAM"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_BD_ROM
                Return "Blu-ray DVD (BD-ROM)"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_BD_R_SEQUENTIAL
                Return "Blu-ray media Sequential"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_BD_R_RANDOM_RECORDING
                Return "Blu-ray media"
            Case IMAPI_PROFILE_TYPE.IMAPI_PROFILE_TYPE_BD_REWRITABLE
                Return "Blu-ray Rewritable media"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Builds the combo box text as the volume names followed by the product ID in brackets; on any
    ''' exception the default item text stays.
    ''' </summary>
    Private Sub devicesComboBox_Format(sender As Object, e As ListControlConvertEventArgs) Handles devicesComboBox.Format
        Try
            ' Get the IDiscRecorder2 interface of the enumerated disc drives.
            Dim discRecorder2 As IDiscRecorder2 = DirectCast(e.ListItem, IDiscRecorder2)

            Dim volumeNames As String = String.Empty
            ' A drive with no volume path makes GetValue(0) throw, which the Catch below swallows,
            ' leaving the default text.
            Dim volumeName0 As String = CStr(discRecorder2.VolumePathNames.GetValue(0))
            For Each volumeName As String In discRecorder2.VolumePathNames
                ' Adds a comma before every entry except the first.
                If Not String.IsNullOrEmpty(volumeNames) Then
                    volumeNames += ","
                End If

                volumeNames += volumeName0
            Next

            ' To get the drive's letter to display, add the volume name to 
            ' the product ID.
            e.Value = String.Format("{0} [{1}]", volumeNames, discRecorder2.ProductId)

        Catch
            ' Do nothing on error.
        End Try
    End Sub
    ''' <summary>
    ''' Checks the inserted media, shows its type and stores its free space in _totalDiscSize, then
    ''' refreshes the capacity bar.
    ''' </summary>
    Sub MediumErkennen()

        If devicesComboBox.SelectedIndex <> -1 Then
            Dim recorder As MsftDiscRecorder2 = DirectCast(devicesComboBox.Items(devicesComboBox.SelectedIndex), MsftDiscRecorder2)

            Dim fsi As MsftFileSystemImage = Nothing
            Dim format As MsftDiscFormat2Data = Nothing
            Try
                format = New MsftDiscFormat2Data()
                ' On unsupported media the size is zeroed and Return leaves through Finally, so
                ' UpdateCapacity is skipped and the bar keeps its last value.
                If Not format.IsCurrentMediaSupported(recorder) Then
                    MsgBox("Medium wird nicht unterstützt!")
                    _totalDiscSize = 0
                    Return
                Else
                    ' Set the recorder of the burn engine to the recorder of the selected burner
                    format.Recorder = recorder
                End If

                ' Retrieve the media type in the recorder
                Dim mediaType As IMAPI_MEDIA_PHYSICAL_TYPE = format.CurrentPhysicalMediaType
                ' Shows the media type before the free-space calculation, so the label is set even
                ' if that calculation fails.
                labelMediaType.Text = GetMediaTypeString(mediaType)

                ' Retrieve a file system image and set its default settings
                fsi = New MsftFileSystemImage()
                ' Sets image defaults for this media type so that FreeMediaBlocks reflects that
                ' media's capacity.
                fsi.ChooseImageDefaultsForMediaType(mediaType)

                ' Get appendable file system information if possible
                If format.MediaHeuristicallyBlank = False Then
                    ' For media that already holds data, importing the previous session makes
                    ' FreeMediaBlocks count only the space still free.
                    fsi.MultisessionInterfaces = format.MultisessionInterfaces
                    fsi.ImportFileSystem()
                End If

                ' Determine the amount of free space on the recording media.
                Dim freeBlocks As Long = fsi.FreeMediaBlocks
                ' Blocks are 2048-byte sectors: 359,844 free blocks give 736,960,512 bytes.
                _totalDiscSize = 2048L * freeBlocks
            Catch ex As COMException
                ' After a COM error _totalDiscSize keeps its previous value, and UpdateCapacity
                ' below still runs with it.
                MessageBox.Show(Me, ex.Message, "Detect Media Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If format IsNot Nothing Then Marshal.ReleaseComObject(format)
                If fsi IsNot Nothing Then Marshal.ReleaseComObject(fsi)
            End Try

            Me.UpdateCapacity()
        End If
    End Sub
    ''' <summary>
    ''' Sums SizeOnDisc over all list items and shows it as a percentage of _totalDiscSize, e.g.
    ''' 350,000,000 of 700,000,000 bytes gives 50.
    ''' </summary>
    Private Sub UpdateCapacity()
        If _totalDiscSize <> 0 Then
            Dim currentSize As Long = 0
            ' Calculate the size of all of the files selected for reading.
            For Each file As iMediaItem In listBoxFiles.Items
                currentSize += file.SizeOnDisc
            Next

            ' An empty list, or one whose items all have size zero, shows an empty bar.
            If currentSize = 0 Then
                Me.progressBarCapacity.Value = 0
                Me.progressBarCapacity.ForeColor = SystemColors.Highlight
            Else
                ' The "/" operator divides as Double and CInt then rounds to the nearest integer,
                ' so a tiny selection can show 0.
                Dim capacityPercentage As Integer = CInt(currentSize * 100 / _totalDiscSize)
                ' Overfull selections are capped at 100 and drawn red because the bar's Value
                ' cannot exceed its Maximum.
                If capacityPercentage > 100 Then
                    Me.progressBarCapacity.Value = 100
                    Me.progressBarCapacity.ForeColor = Color.Red
                Else
                    Me.progressBarCapacity.Value = capacityPercentage
                    Me.progressBarCapacity.ForeColor = SystemColors.Highlight
                End If
            End If
        End If
    End Sub
#End Region

#Region "Background Worker Methods and Events"
    ' The DoWork event of the background worker executes its work 
    ' on a separate, thread-pooling thread. The code in this method
    ' cannot interact with the user interface. See the ProgressChanged  
    ' and RunWorkerCompleted events for interaction with the UI.
    Private Sub backgroundBurnWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        ' All COM references are declared before the Try so the Finally block can release them.
        Dim recorder As MsftDiscRecorder2 = Nothing
        Dim format As MsftDiscFormat2Data = Nothing
        Dim dataStream As System.Runtime.InteropServices.ComTypes.IStream = Nothing

        Try
            ' Create the recorder and initialize it with the unique recorder ID.
            recorder = New MsftDiscRecorder2Class()
            ' The argument is the shared _burnData instance, the same object the update handlers
            ' fill in later.
            Dim currentBurnData As BurnData = DirectCast(e.Argument, BurnData)
            ' Only the recorder ID string is passed across threads; a new recorder object is
            ' created here on the worker thread.
            recorder.InitializeDiscRecorder(currentBurnData.uniqueRecorderId)

            ' Create and initialize the data writer.
            format = New MsftDiscFormat2Data()
            format.Recorder = recorder
            format.ClientName = _ClientName
            ' With _closeMedia True the disc is closed after writing, so no later session can be
            ' appended.
            format.ForceMediaToBeClosed = _closeMedia
            ' The verification level is set through the writer's IBurnVerification interface on
            ' the same object.
            Dim verify As IBurnVerification = DirectCast(format, IBurnVerification)
            verify.BurnVerificationLevel = _verificationLevel

            ' Check that media is blank or appendable
            Dim multisessionInterfaces() As Object = Nothing
            ' Only media that already holds data yields multisession interfaces; for blank media
            ' they stay Nothing, and CreateMediaFileSystem then builds a fresh image.
            If Not format.MediaHeuristicallyBlank Then
                multisessionInterfaces = format.MultisessionInterfaces
            End If

            ' Create the file system.
            If Not CreateMediaFileSystem(recorder, multisessionInterfaces, dataStream) Then
                ' Result -1 makes the completed handler show the burn failure text.
                e.Result = -1
                Return
            End If

            ' Write the data here.
            AddHandler format.Update, AddressOf discFormatData_Update
            ' Write blocks this thread until the data is written, cancelled or fails, and raises
            ' Update events meanwhile.
            format.Write(dataStream)

            e.Result = 0
        Finally
            ' FinalReleaseComObject drops every runtime reference to the image stream at once.
            If dataStream IsNot Nothing Then Marshal.FinalReleaseComObject(dataStream)
            RemoveHandler format.Update, AddressOf discFormatData_Update
            ' Runs after success and failure alike, so the media is ejected whenever _ejectMedia
            ' is set.
            If _ejectMedia Then
                recorder.EjectMedia()
            End If
            If recorder IsNot Nothing Then Marshal.ReleaseComObject(recorder)
            If format IsNot Nothing Then Marshal.ReleaseComObject(format)
            ' DoWork runs on a pool thread, so the buttons disabled in Button1_Click are
            ' re-enabled through Invoke on the UI thread.
            btnCancel.Invoke(Sub() btnCancel.Enabled = True)
            Button1.Invoke(Sub() Button1.Enabled = True)
        End Try
    End Sub

    ''' <summary>
    ''' Called repeatedly on the worker thread during format.Write; it either stops the write when
    ''' cancellation is pending or copies the event data into _burnData and reports it.
    ''' </summary>
    Sub discFormatData_Update(sender As Object, progress As Object)
        ' Check the background worker if a cancel command is pending and, 
        ' if it is, cancel the write operation
        If backgroundBurnWorker.CancellationPending Then
            ' Asks the running Write to stop; no progress is reported for this event.
            DirectCast(sender, IDiscFormat2Data).CancelWrite()
            Return
        End If

        ' In the data update event sender object, so set 
        'state values using a class.
        Dim eventArgs As IDiscFormat2DataEventArgs = DirectCast(progress, IDiscFormat2DataEventArgs)
        ' Marking the task as writing sends ProgressChanged into its write branch instead of the
        ' file-system branch.
        _burnData.task = BURN_MEDIA_TASK.BURN_MEDIA_TASK_WRITING
        _burnData.elapsedTime = eventArgs.ElapsedTime
        _burnData.remainingTime = eventArgs.RemainingTime
        _burnData.totalTime = eventArgs.TotalTime
        _burnData.currentAction = eventArgs.CurrentAction
        _burnData.startLba = eventArgs.StartLba
        _burnData.sectorCount = eventArgs.SectorCount
        _burnData.lastReadLba = eventArgs.LastReadLba
        _burnData.lastWrittenLba = eventArgs.LastWrittenLba
        _burnData.totalSystemBuffer = eventArgs.TotalSystemBuffer
        _burnData.usedSystemBuffer = eventArgs.UsedSystemBuffer
        _burnData.freeSystemBuffer = eventArgs.FreeSystemBuffer

        ' Progress 0 is passed because ProgressChanged works out the percentage itself from the
        ' LBA fields of _burnData.
        backgroundBurnWorker.ReportProgress(0, _burnData)
    End Sub

    ' The RunWorkerCompleted event is executed when the background  
    ' completes, either through an exception, cancellation or 
    ' running to completion.
    Private Sub backgroundBurnWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        Try
            ' e.Error is set when DoWork threw, e.g. a COMException from Write, and its message is
            ' shown.
            If e.Error Is Nothing Then
                If e.Cancelled Then
                    Me.labelStatusText.Text = "Vorgang abgebrochen."
                Else
                    ' Check result to see if the burn was successful or not.
                    Me.labelStatusText.Text = CStr(IIf((CInt(e.Result) = 0), "Brennvorgang wurde abgeschlossen.", "Fehler beim brennen der Disc!"))
                    ' Re-enables the cancel button after a burn that finished or failed.
                    btnCancel.Enabled = True
                End If
            Else
                Me.labelStatusText.Text = "Bei der Verarbeitung ist ein Fehler aufgetreten." + vbCrLf + "Fehlermeldung: " + e.Error.Message
            End If
            ' Resets the bar, clears the busy flag and re-enables the controls that Button1_Click
            ' disabled.
            Me.statusProgressBar.Value = 0
            _isBurning = False
            Me.EnableBurnUI(True)
        Catch ex As Exception
            ' This handler already runs on the UI thread, so Invoke here executes the lambdas
            ' right away.
            btnCancel.Invoke(Sub() btnCancel.Enabled = True)
            Button1.Invoke(Sub() Button1.Enabled = True)
        End Try
    End Sub

#Region "Background Worker Helper Methods"
    ''' <summary>
    ''' Locks or unlocks only drive selection and the file list during a burn.
    ''' </summary>
    Private Sub EnableBurnUI(enable As Boolean)
        devicesComboBox.Enabled = enable
        listBoxFiles.Enabled = enable
    End Sub

    ' The ProgressChanged event is executed whenever you 
    ' raise the ProgressChanged event in the DoWork method
    ' the similarly named background worker class. 
    Private Sub backgroundBurnWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        ' Handle changing information
        Dim state As BurnData = CType(e.UserState, BurnData)
        ' FILE_SYSTEM comes from fileSystemImage_Update while the image is built; WRITING comes
        ' from discFormatData_Update during Write.
        Select Case state.task
            Case BURN_MEDIA_TASK.BURN_MEDIA_TASK_FILE_SYSTEM
                ' Creating the file system.
                labelStatusText.Text = state.statusMessage
                Exit Select
            Case BURN_MEDIA_TASK.BURN_MEDIA_TASK_WRITING
                ' Information about the progress can be read from 
                '  _burnData.currentAction 
                '  _burnData.elapsedTime 
                '  _burnData.remainingTime 
                '  _burnData.totalTime 
                '  _burnData.startLba 
                '  _burnData.sectorCount 
                '  _burnData.lastReadLba
                '  _burnData.lastWrittenLba 
                '  _burnData.usedSystemBuffer  
                '  _burnData.freeSystemBuffer  
                '  _burnData.totalSystemBuffer

                ' Report the information to the progress bar.
                Select Case state.currentAction
                    Case IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_VALIDATING_MEDIA
                        labelStatusText.Text = "Validierung des aktuellen Datenträgers..."
                        Exit Select
                    Case IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_FORMATTING_MEDIA
                        labelStatusText.Text = "Formatierung des Datenträgers..."
                        Exit Select
                    Case IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_INITIALIZING_HARDWARE
                        labelStatusText.Text = "Initialisierung der Hardware..."
                        Exit Select
                    Case IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_CALIBRATING_POWER
                        labelStatusText.Text = "Optimierung der Laserintensität..."
                        Exit Select
                    Case IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_WRITING_DATA
                        ' Sectors written so far are the last written LBA minus the start LBA.
                        Dim sectorsWritten As Long = state.lastWrittenLba - state.startLba

                        ' Guards the division against a zero sector count and against no progress
                        ' yet; e.g. start 0, last written 150,000, count 300,000 gives 50%.
                        If sectorsWritten > 0 And state.sectorCount > 0 Then
                            ' The division is done as Double and CInt rounds the result to the
                            ' nearest whole percent.
                            Dim progress As Integer = CInt((100 * sectorsWritten / CLng(state.sectorCount)))
                            labelStatusText.Text = String.Format("Fortschritte: {0}%", progress)
                            statusProgressBar.Value = progress
                        Else
                            labelStatusText.Text = "Fortschritte 0%"
                            statusProgressBar.Value = 0
                        End If
                        Exit Select
                    Case IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_FINALIZATION
                        labelStatusText.Text = "Fertigstellung des Schreibvorgangs..."
                        Exit Select
                    Case IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_COMPLETED
                        labelStatusText.Text = "Abgeschlossen!"
                        Exit Select
                    Case IMAPI_FORMAT2_DATA_WRITE_ACTION.IMAPI_FORMAT2_DATA_WRITE_ACTION_VERIFYING
                        labelStatusText.Text = "Verifizierung"
                        Exit Select
                End Select
                Exit Select
            ' Any other task leaves the UI unchanged.
            Case Else
                Exit Select
        End Select
    End Sub

    ''' <summary>
    ''' Builds an ISO9660 plus Joliet image of the export folder and returns its stream through
    ''' dataStream; returns False with dataStream set to Nothing when cancelled or when a COM error
    ''' occurs.
    ''' </summary>
    Private Function CreateMediaFileSystem(discRecorder As IDiscRecorder2, multisessionInterfaces() As Object, ByRef dataStream As System.Runtime.InteropServices.ComTypes.IStream) As Boolean
        ' Create a file system and select the settings to use 
        ' for the new file system.
        Dim fsi As MsftFileSystemImage = Nothing
        Try
            fsi = New MsftFileSystemImage()

            ' Choose a file system to create
            Dim files As FsiFileSystems = FsiFileSystems.FsiFileSystemJoliet Or FsiFileSystems.FsiFileSystemISO9660
            ' Defaults are taken from the recorder's current media first and the file systems are
            ' then overridden, so this order must stay.
            fsi.ChooseImageDefaults(discRecorder)
            fsi.FileSystemsToCreate = files
            fsi.VolumeName = "SeldeLin Daten"

            ' If multisessions then import the previous session
            AddHandler fsi.Update, AddressOf fileSystemImage_Update
            ' Importing the previous session keeps existing files visible when the new session is
            ' appended.
            If multisessionInterfaces IsNot Nothing Then
                fsi.MultisessionInterfaces = multisessionInterfaces
                fsi.ImportFileSystem()
            End If

            ' With True the DatenExport folder itself becomes a folder in the image root rather
            ' than only its contents.
            fsi.Root.AddTree(Tempverzeichnis + "\Brennen\DatenExport", True)

            ' The handler is detached before image creation, so only file additions produce status
            ' messages.
            RemoveHandler fsi.Update, AddressOf fileSystemImage_Update

            ' Cancellation is checked only once AddTree has finished adding every file.
            If backgroundBurnWorker.CancellationPending Then
                dataStream = Nothing
                Return False
            End If

            ' Create the result image stream
            dataStream = fsi.CreateResultImage().ImageStream
        Catch ex As COMException
            ' A hidden always-on-top owner form makes the message box from this worker thread
            ' appear above other windows.
            Using owner As New Form() With {.TopMost = True, .Visible = False}
                MessageBox.Show(owner, ex.Message + vbCrLf + "Hinweis: Möglicherweise ist Der Datenträger nicht leer.", _
                                "Dateisystemfehler erstellen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Using
            dataStream = Nothing
            Return False
        Finally
            ' The image object is released after its result stream was taken; the stream itself is
            ' released later in the burn worker's Finally block.
            If fsi IsNot Nothing Then Marshal.ReleaseComObject(fsi)
        End Try

        ' Reached only when the stream was created.
        Return True
    End Function

    ''' <summary>
    ''' Raised for each file while AddTree runs; e.g. 250 of 1000 sectors copied gives 25.
    ''' </summary>
    Private Sub fileSystemImage_Update(sender As Object, currentFile As String, copiedSectors As Integer, totalSectors As Integer)
        Dim percentProgress As Integer = 0
        If copiedSectors > 0 And totalSectors > 0 Then
            percentProgress = CInt(copiedSectors * 100 / totalSectors)
        End If
        ' Empty names produce no report; FileInfo is used only to take the file name out of the
        ' full path.
        If Not String.IsNullOrEmpty(currentFile) Then
            Dim tempFileInfo As New IO.FileInfo(currentFile)
            _burnData.statusMessage = "Hinzufügen " + tempFileInfo.Name + " zum Image..."
            _burnData.task = BURN_MEDIA_TASK.BURN_MEDIA_TASK_FILE_SYSTEM
            ' The percentage is passed on, but the file-system branch of ProgressChanged shows
            ' only the message.
            backgroundBurnWorker.ReportProgress(percentProgress, _burnData)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Quick-erases the media in the drive whose ID was passed as the argument, then ejects it.
    ''' </summary>
    Private Sub backgroundFormatWorker_DoWork(sender As Object, e As DoWorkEventArgs)
        Dim recorder As MsftDiscRecorder2 = Nothing
        Dim [erase] As MsftDiscFormat2Erase = Nothing

        Try
            ' Create the recorder and initialize it with the unique recorder ID.
            recorder = New MsftDiscRecorder2Class()
            ' The argument is the ActiveDiscRecorder ID string from Button1_Click.
            Dim uniqueRecorderId As String = CStr(e.Argument)
            recorder.InitializeDiscRecorder(uniqueRecorderId)

            ' Create and initialize the eraser object.
            [erase] = New MsftDiscFormat2Erase()
            [erase].Recorder = recorder
            [erase].ClientName = _ClientName
            ' true to do only a quick erase, otherwise false
            [erase].FullErase = False
            Dim mediaHeuristicallyBlank As Boolean = [erase].MediaHeuristicallyBlank

            ' Erase the media in the recorder.
            AddHandler [erase].Update, AddressOf discFormatErase_Update
            ' EraseMedia blocks this thread, with Update events reporting elapsed and estimated
            ' seconds.
            [erase].EraseMedia()

            ' Result 0 is read by the completed handler as success.
            e.Result = 0
        Finally
            RemoveHandler [erase].Update, AddressOf discFormatErase_Update
            ' Ejects the media after every erase attempt, whether it succeeded or not.
            recorder.EjectMedia()

            If recorder IsNot Nothing Then Marshal.ReleaseComObject(recorder)
            If [erase] IsNot Nothing Then Marshal.ReleaseComObject([erase])
        End Try
    End Sub

    ''' <summary>
    ''' Turns elapsed seconds into a percentage, e.g. 30 of 120 seconds gives 25.
    ''' </summary>
    Private Sub discFormatErase_Update(<MarshalAs(UnmanagedType.IDispatch)> sender As Object, elapsedSeconds As Integer, estimatedTotalSeconds As Integer)
        Dim percentageDone As Integer = CInt((elapsedSeconds * 100 / estimatedTotalSeconds))
        backgroundFormatWorker.ReportProgress(percentageDone)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so it can update the label and bar directly.
    ''' </summary>
    Private Sub backgroundFormatWorker_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        Me.labelFormatStatusText.Text = String.Format("Formatierung {0}%...", e.ProgressPercentage)
        Me.formatProgressBar.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Shows the erase outcome and clears _isFormatting; it does not change the buttons.
    ''' </summary>
    Private Sub backgroundFormatWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        If e.Error Is Nothing Then
            If e.Cancelled Then
                Me.labelFormatStatusText.Text = "Vorgang abgebrochen."
            Else
                ' Check result to see if the Format was successful or not.
                Me.labelFormatStatusText.Text = CStr(IIf((CInt(e.Result) = 0), "Formatierung des Datenträgers abgeschlossen!", "Fehler beim Formatieren des Datenträgers!"))
            End If
        Else
            Me.labelFormatStatusText.Text = "Bei der Verarbeitung ist ein Fehler aufgetreten." + vbCrLf + "Fehlermeldung: " + e.Error.Message
        End If
        Me.formatProgressBar.Value = 0
        _isFormatting = False
    End Sub

#End Region

#Region "Tab Control Selection Changing"
    ''' <summary>
    ''' Blocks tab switching while a burn or an erase is running.
    ''' </summary>
    Private Sub tabControl1_Selecting(sender As Object, e As TabControlCancelEventArgs)
        ' Disable changing tabs when busy formatting and creating image.
        If _isBurning = True Or _isFormatting = True Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Any selection change sets verification to none, whichever item was picked.
    ''' </summary>
    Private Sub comboBoxVerification_SelectedIndexChanged(sender As Object, e As EventArgs)
        Me._verificationLevel = IMAPI_BURN_VERIFICATION_LEVEL.IMAPI_BURN_VERIFICATION_NONE
    End Sub
#End Region

    ''' <summary>
    ''' Disables both buttons, starts an erase when chkLöschen is checked, and then, in the same
    ''' click, starts a burn or cancels the running one.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        btnCancel.Enabled = False
        Button1.Enabled = False

        ' CD-RW Löschung
        If chkLöschen.Checked = True Then
            If devicesComboBox.SelectedIndex = -1 Then
                Return
            End If

            _isFormatting = True
            Dim recorder As IDiscRecorder2 = DirectCast(devicesComboBox.Items(devicesComboBox.SelectedIndex), IDiscRecorder2)
            ' Only the ID string goes to the worker, which creates its own recorder from it.
            backgroundFormatWorker.RunWorkerAsync(recorder.ActiveDiscRecorder)
        End If

        ' CD-RW Brennen
        If devicesComboBox.SelectedIndex <> -1 Then
            ' A click while burning requests cancellation, which discFormatData_Update sees at its
            ' next progress event.
            If _isBurning Then
                ' Cancel the asynchronous write operation.
                backgroundBurnWorker.CancelAsync()
            Else
                _isBurning = True
                ' Every burn closes and ejects the media.
                _closeMedia = True
                _ejectMedia = True
                Me.EnableBurnUI(False)
                Dim recorder As IDiscRecorder2 = DirectCast(devicesComboBox.Items(devicesComboBox.SelectedIndex), IDiscRecorder2)
                ' The ID is stored in the shared _burnData, which is also the worker argument.
                _burnData.uniqueRecorderId = recorder.ActiveDiscRecorder
                backgroundBurnWorker.RunWorkerAsync(_burnData)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hides the form, makes sure the Brennen folder exists or empties its DatenExport subfolder,
    ''' then closes; a failed delete is ignored and the next file is tried.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Visible = False
        If System.IO.Directory.Exists(Tempverzeichnis + "\Brennen") = False Then
            System.IO.Directory.CreateDirectory(Tempverzeichnis + "\Brennen")
        Else
            ' Deletes only the files directly inside DatenExport; subfolders and their contents
            ' are left.
            For Each foundFile As String In System.IO.Directory.GetFiles(Tempverzeichnis + "\Brennen\DatenExport")
                Try
                    System.IO.File.Delete(foundFile)
                Catch ex As Exception
                End Try
            Next
        End If
        ' Closing raises FormClosing, which releases the recorder objects.
        Me.Close()
    End Sub
End Class
