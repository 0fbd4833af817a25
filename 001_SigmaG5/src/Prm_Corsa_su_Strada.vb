' Serializable settings holding five parallel slots, each with a lap id, a reader id, a connection
' string and an isLast flag, plus five classification reader ids and classification connection
' strings, a poll time, a classification type and a minimum classified count. The parameterless
' constructor only chains to the full constructor with fixed defaults. The full constructor copies
' each argument into its matching field, so both constructors fill the object through that one
' path. All fields are public, and callers may change them after construction.
Imports Crono
<Serializable()> _
Public Class PRM_Corsa_su_Strada
    Public pollTime As Integer
    Public id_giro1 As Integer
    Public id_giro2 As Integer
    Public id_giro3 As Integer
    Public id_giro4 As Integer
    Public id_giro5 As Integer
    Public id_Lettore1 As Integer
    Public id_Lettore2 As Integer
    Public id_Lettore3 As Integer
    Public id_Lettore4 As Integer
    Public id_Lettore5 As Integer
    Public ConnString1 As String
    Public ConnString2 As String
    Public ConnString3 As String
    Public ConnString4 As String
    Public ConnString5 As String
    Public isLast1 As Boolean
    Public isLast2 As Boolean
    Public isLast3 As Boolean
    Public isLast4 As Boolean
    Public isLast5 As Boolean
    Public id_Lettore_Classifica1 As Integer
    Public id_Lettore_Classifica2 As Integer
    Public id_Lettore_Classifica3 As Integer
    Public id_Lettore_Classifica4 As Integer
    Public id_Lettore_Classifica5 As Integer
    Public ConnString_Classifica1 As String
    Public ConnString_Classifica2 As String
    Public ConnString_Classifica3 As String
    Public ConnString_Classifica4 As String
    Public ConnString_Classifica5 As String
    ''' <summary>
    ''' The initializer runs before each constructor body, but the full constructor then assigns
    ''' MinClassificati from p_Minclassificati, so the value that stands is always the argument (3
    ''' when the parameterless constructor is used).
    ''' </summary>
    Public MinClassificati As Integer = 3
    ''' <summary>
    ''' 1= Tempo momentaneo giro del vincitore 
    ''' 2= Ordine di arrivo
    ''' 3= In base alla somma della classifica per ogni concorrente moltiplicato per il giro realizzato
    ''' </summary>
    Public TipoClassifica As Integer

    ''' <summary>
    ''' Defaults: laps 1 to 5, readers 1 to 5, empty connection strings, poll time 1, TipoClassifica
    ''' 1, all isLast flags True, classification readers 0 and MinClassificati 3.
    ''' </summary>
    Sub New()
        Me.New(1, 2, 3, 4, 5, 1, 2, 3, _
               4, 5, "", "", "", "", "", 1, 1, _
               True, True, True, True, True, "", "", "", "", "", 0, 0, 0, 0, 0, 3)
    End Sub
    ''' <summary>
    ''' Arguments are positional and do not follow field declaration order. Poll time and
    ''' TipoClassifica sit between the connection strings and the isLast flags, and the
    ''' classification connection strings come before the classification reader ids, so callers must
    ''' match this signature rather than the field list.
    ''' </summary>
    Sub New(ByVal g1 As Integer, _
            ByVal g2 As Integer, _
            ByVal g3 As Integer, _
            ByVal g4 As Integer, _
            ByVal g5 As Integer, _
            ByVal i1 As Integer, _
            ByVal i2 As Integer, _
            ByVal i3 As Integer, _
            ByVal i4 As Integer, _
            ByVal i5 As Integer, _
            ByVal cs1 As String, _
            ByVal cs2 As String, _
            ByVal cs3 As String, _
            ByVal cs4 As String, _
            ByVal cs5 As String, _
            ByVal p_polltime As Integer, _
            ByVal p_tipoClassifica As Integer, _
            ByVal p_isLast1 As Boolean, _
            ByVal p_isLast2 As Boolean, _
            ByVal p_isLast3 As Boolean, _
            ByVal p_isLast4 As Boolean, _
            ByVal p_isLast5 As Boolean, _
            ByVal csc1 As String, _
            ByVal csc2 As String, _
            ByVal csc3 As String, _
            ByVal csc4 As String, _
            ByVal csc5 As String, _
            ByVal ic1 As Integer, _
            ByVal ic2 As Integer, _
            ByVal ic3 As Integer, _
            ByVal ic4 As Integer, _
            ByVal ic5 As Integer, _
            ByVal p_Minclassificati As Integer)
        id_giro1 = g1
        id_giro2 = g2
        id_giro3 = g3
        id_giro4 = g4
        id_giro5 = g5
        id_Lettore1 = i1
        id_Lettore2 = i2
        id_Lettore3 = i3
        id_Lettore4 = i4
        id_Lettore5 = i5
        ConnString1 = cs1
        ConnString2 = cs2
        ConnString3 = cs3
        ConnString4 = cs4
        ConnString5 = cs5
        Me.pollTime = p_polltime
        Me.TipoClassifica = p_tipoClassifica
        Me.isLast1 = p_isLast1
        Me.isLast2 = p_isLast2
        Me.isLast3 = p_isLast3
        Me.isLast4 = p_isLast4
        Me.isLast5 = p_isLast5
        Me.ConnString_Classifica1 = csc1
        Me.ConnString_Classifica2 = csc2
        Me.ConnString_Classifica3 = csc3
        Me.ConnString_Classifica4 = csc4
        Me.ConnString_Classifica5 = csc5
        Me.id_Lettore_Classifica1 = ic1
        Me.id_Lettore_Classifica2 = ic2
        Me.id_Lettore_Classifica3 = ic3
        Me.id_Lettore_Classifica4 = ic4
        Me.id_Lettore_Classifica5 = ic5

        Me.MinClassificati = p_Minclassificati
    End Sub
End Class
