Imports commonObj
''' <summary>
''' Road race screen that passes a checkpoint's reader connection and settings to the template.
''' </summary>
Public Class DisplayLogic_Corsa_SU_Strada
    Inherits DisplayLogic
    ''' <summary>
    ''' Chooses which of the five numbered reader slots in _prm is sent to the template.
    ''' </summary>
    Private _CheckId As String
    Private _prm As PRM_Corsa_su_Strada
    Private _Gara As Gara
    ''' <summary>
    ''' This and the database type below are not used to connect here; they are only passed through
    ''' to the template unchanged.
    ''' </summary>
    Private _sigma_ConnString As String
    Private _sigma_DBType As Integer
    ''' <summary>
    ''' Stores the settings as given; the race is looked up once here and reused by every later
    ''' method, so a changed race id needs a new instance.
    ''' </summary>
    Sub New(pManifestazione As Manifestazione, pGaraID As String, pcheckid As String, prm As PRM_Corsa_su_Strada, sigma_ConnString As String, sigma_dbType As Integer)
        MyBase.new(pManifestazione)
        ' This reads _Manifestazione, which this class never assigns, so the lookup depends on the
        ' base constructor call above having run first.
        _Gara = _Manifestazione.getgara(pGaraID)
        _CheckId = pcheckid
        _prm = prm
        _sigma_ConnString = sigma_ConnString
        _sigma_DBType = sigma_dbType
    End Sub

    ''' <summary>
    ''' Supplies the short heading from the race chosen in the constructor.
    ''' </summary>
    Protected Overrides Sub Add_IntestazioneBreve()
        _ResultsData.Add("@@INTBREVE.", New SubstDataElement(_Gara.IntBreve))
    End Sub
    ''' <summary>
    ''' Adds two headings, one plain and one with the place appended.
    ''' </summary>
    Protected Overrides Sub Add_Descrizione()
        _ResultsData.Add("@@DESCRIZIONE.", New SubstDataElement(_Gara.Intestazione))
        ' With a heading "X" and a place "Y", this key becomes "X - Y".
        _ResultsData.Add("@@DESCRIZIONELOC.", New SubstDataElement(_Gara.Intestazione & " - " & _Manifestazione.Località))
    End Sub
    ''' <summary>
    ''' Runs the base version first, then adds this screen's race, reader and setting keys, and
    ''' finally calls ReplaceDRecords with the race.
    ''' </summary>
    Protected Overrides Function int_getData(_Manifestazione As Manifestazione) As Integer
        Dim p As Integer = 0
        ' The base result is stored in p, but it never reaches the value this method returns.
        p = MyBase.int_getData(_Manifestazione)
        _ResultsData.Add("@@CODICE.", New SubstDataElement(_Gara.Codice))
        _ResultsData.Add("@@CODICEFED.", New SubstDataElement(_Gara.CodiceFed))
        _ResultsData.Add("@@V.", New SubstDataElement(_Gara.Vento))
        ' The check id is passed as given. Only the comparison below is case-insensitive.
        _ResultsData.Add("@@INT_CHECK.", New SubstDataElement(_CheckId))
        ' The action key is always "INIT" in this class, whichever check is chosen.
        _ResultsData.Add("@@INT_ACTION.", New SubstDataElement("INIT"))
        _ResultsData.Add("@@SIGMA_CONNSTRING.", New SubstDataElement(_sigma_ConnString))
        ' The database type is passed as an integer, while the yes/no flags below are converted to
        ' text.
        _ResultsData.Add("@@SIGMA_DBTYPE.", New SubstDataElement(_sigma_DBType))
        ' The multiplication by 1000 means a pollTime of 5 is written as 5000.
        _ResultsData.Add("@@POLLTIME.", New SubstDataElement(_prm.pollTime * 1000))
        _ResultsData.Add("@@TEMPLATEPATH.", New SubstDataElement(MainForm.Prm_Template.HtmlTemplatePath))
        ' Yes/no settings reach the template as "S" or "N".
        _ResultsData.Add("@@MOSTRABANDIERE.", New SubstDataElement(If(MainForm.Prm_Generali.MostraBandiere, "S", "N")))
        ' Only CHECK1 to CHECK5, in any letter case, are recognised. Any other id adds none of
        ' CONNSTRING, IDLETTORE, GIRO or ISLASTREQUIRED, and a Nothing id makes ToUpper throw.
        Select Case _CheckId.ToUpper
            ' Each branch reads the same four settings, differing only in the slot number, so a
            ' new checkpoint would need its own branch and its own numbered fields in _prm.
            Case "CHECK1"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString1))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(_prm.id_Lettore1))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(_prm.id_giro1))
                ' As with the shared flag above, true becomes "S" and false becomes "N".
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(If(_prm.isLast1, "S", "N")))
            Case "CHECK2"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString2))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(_prm.id_Lettore2))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(_prm.id_giro2))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(If(_prm.isLast2, "S", "N")))
            Case "CHECK3"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString3))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(_prm.id_Lettore3))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(_prm.id_giro3))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(If(_prm.isLast3, "S", "N")))
            Case "CHECK4"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString4))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(_prm.id_Lettore4))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(_prm.id_giro4))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(If(_prm.isLast4, "S", "N")))
            Case "CHECK5"
                _ResultsData.Add("@@CONNSTRING.", New SubstDataElement(_prm.ConnString5))
                _ResultsData.Add("@@IDLETTORE.", New SubstDataElement(_prm.id_Lettore5))
                _ResultsData.Add("@@GIRO.", New SubstDataElement(_prm.id_giro5))
                _ResultsData.Add("@@ISLASTREQUIRED.", New SubstDataElement(If(_prm.isLast5, "S", "N")))
        End Select
        ' Called only after every key above has been added, so it runs with the complete set of
        ' entries for this race.
        Me.ReplaceDRecords(_Gara)
        ' Always returns 8, whatever the base call returned.
        Return 8
    End Function
End Class
