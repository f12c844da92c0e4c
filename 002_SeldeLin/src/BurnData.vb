Imports IMAPI2.Interop

''' <summary>
''' Was der Brennvorgang im Hintergrund meldet: das Anlegen des Dateisystems (FILE_SYSTEM) oder
''' den Schreibfortschritt (WRITING).
''' </summary>
Public Enum BURN_MEDIA_TASK
    BURN_MEDIA_TASK_FILE_SYSTEM
    BURN_MEDIA_TASK_WRITING
End Enum

''' <summary>
''' Zustand des Brennvorgangs, den frmCDBrennen über ReportProgress vom Hintergrund an die
''' Oberfläche gibt; uniqueRecorderId wählt den Brenner.
''' </summary>
Public Class BurnData
    Public uniqueRecorderId As String
    Public statusMessage As String
    Public task As BURN_MEDIA_TASK
    Public elapsedTime As Integer
    Public remainingTime As Integer
    Public totalTime As Integer
    Public currentAction As IMAPI_FORMAT2_DATA_WRITE_ACTION
    Public startLba As Long
    Public sectorCount As Long
    Public lastReadLba As Long
    Public lastWrittenLba As Long
    Public totalSystemBuffer As Long
    Public usedSystemBuffer As Long
    Public freeSystemBuffer As Long
End Class
