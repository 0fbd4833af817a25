''' <summary>
''' Holds serializable display options for records: an enable flag, three record codes with matching
''' descriptions, and four further display flags. The parameterless constructor chains to the full
''' one with everything switched off and the DEF_RECORD codes used both as the codes and as their
''' descriptions.
''' </summary>
<Serializable()> _
Public Class Prm_OpzioniRecord
    ''' <summary>
    ''' XmlSerializer requires a public parameterless constructor; it creates this default instance
    ''' and then sets the public fields it reads from the file.
    ''' </summary>
    Public Sub New()
        Me.New(False, DEF_RECORD1, DEF_RECORD2, DEF_RECORD3, False, False, False, False, DEF_RECORD1, DEF_RECORD2, DEF_RECORD3)
    End Sub
    ''' <summary>
    ''' The four flag arguments come in the order pIsRisultatiTitolo, pIsSottopancia,
    ''' pIsRisultatiAtleta, pIsTempoaCorrere, which differs from the field order, so positional
    ''' callers must follow this list.
    ''' </summary>
    Public Sub New(pIsRecordEnabled As Boolean, pRecord1 As String, pRecord2 As String, pRecord3 As String, _
                   pIsRisultatiTitolo As Boolean, pIsSottopancia As Boolean, pIsRisultatiAtleta As Boolean, pIsTempoaCorrere As Boolean, _
                   rds1 As String, rds2 As String, rds3 As String)
        Me.IsRecordEnabled = pIsRecordEnabled
        Record_ToDisplay1 = pRecord1
        Record_ToDisplay2 = pRecord2
        Record_ToDisplay3 = pRecord3
        IsSottopancia = pIsSottopancia
        IsRisultatiAtleta = pIsRisultatiAtleta
        IsRisultatiTitolo = pIsRisultatiTitolo
        IsTempoaCorrere = pIsTempoaCorrere
        Record_Description1 = rds1
        Record_Description2 = rds2
        Record_Description3 = rds3
    End Sub

    Public Const DEF_RECORD1 = "WRMM"
    Public Const DEF_RECORD2 = "ERMM"
    Public Const DEF_RECORD3 = "PIMM"

    Public IsRecordEnabled As Boolean
    Public Record_ToDisplay1 As String
    Public Record_ToDisplay2 As String
    Public Record_ToDisplay3 As String
    Public Record_Description1 As String
    Public Record_Description2 As String
    Public Record_Description3 As String

    Public IsSottopancia As Boolean
    Public IsRisultatiAtleta As Boolean
    Public IsRisultatiTitolo As Boolean
    Public IsTempoaCorrere As Boolean
End Class
