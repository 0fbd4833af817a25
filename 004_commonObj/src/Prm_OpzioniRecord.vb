''' <summary>
''' Serializable options for showing up to three records: an enable flag, three record codes with
''' descriptions, and four display flags. The parameterless constructor gives a disabled setup with
''' every flag False and each description equal to its code. It uses the same three strings as
''' DEF_RECORD1 to DEF_RECORD3.
''' </summary>
<Serializable()> Public Class Prm_OpzioniRecord
    Public Const DEF_RECORD1 As String = "WRMM"
    Public Const DEF_RECORD2 As String = "ERMM"
    Public Const DEF_RECORD3 As String = "PIMM"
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

    Public Sub New()
        Me.New(False, "WRMM", "ERMM", "PIMM", False, False, _
               False, False, "WRMM", "ERMM", _
               "PIMM")
    End Sub

    ''' <summary>
    ''' Parameter order differs from field order: pIsRisultatiTitolo comes before pIsSottopancia,
    ''' and the three descriptions come last, so positional calls must follow this list.
    ''' </summary>
    Public Sub New(ByVal pIsRecordEnabled As Boolean, ByVal pRecord1 As String, ByVal pRecord2 As String, ByVal pRecord3 As String, ByVal pIsRisultatiTitolo As Boolean, ByVal pIsSottopancia As Boolean, _
                   ByVal pIsRisultatiAtleta As Boolean, ByVal pIsTempoaCorrere As Boolean, ByVal rds1 As String, ByVal rds2 As String, _
                   ByVal rds3 As String)
        Me.IsRecordEnabled = pIsRecordEnabled
        Me.Record_ToDisplay1 = pRecord1
        Me.Record_ToDisplay2 = pRecord2
        Me.Record_ToDisplay3 = pRecord3
        Me.IsSottopancia = pIsSottopancia
        Me.IsRisultatiAtleta = pIsRisultatiAtleta
        Me.IsRisultatiTitolo = pIsRisultatiTitolo
        Me.IsTempoaCorrere = pIsTempoaCorrere
        Me.Record_Description1 = rds1
        Me.Record_Description2 = rds2
        Me.Record_Description3 = rds3
    End Sub
End Class
