''' <summary>
''' Holds road-race settings in five numbered slots. Each slot has a lap id, a reader id, a
''' connection string, an isLast flag, and a ranking reader id with its own connection string. The
''' class also holds pollTime, TipoClassifica and MinClassificati. All fields are public, and the
''' class is marked Serializable, so binary serialization can persist every field value. The
''' parameterless constructor forwards fixed defaults to the full constructor, which assigns every
''' one of the fields.
''' </summary>
<Serializable> _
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
    ''' Both constructors assign MinClassificati, so this initializer is replaced; the parameterless
    ''' path passes the same 3.
    ''' </summary>
    Public MinClassificati As Integer = 3

    Public TipoClassifica As Integer

    Public Sub New()

        ' Defaults in parameter order: lap ids 1 to 5, reader ids 1 to 5, five empty connection
        ' strings, pollTime 1, TipoClassifica 1, every isLast True, five empty ranking connection
        ' strings, ranking reader ids 0 and MinClassificati 3.
        Me.New(1, 2, 3, 4, 5, 1, 2, 3, 4, 5, "", "", "", "", "", 1, 1, True, True, True, True, True, "", "", "", "", "", 0, 0, 0, 0, 0, 3)

    End Sub

    ''' <summary>
    ''' The parameter order differs from the field order. pollTime and TipoClassifica come after the
    ''' first five connection strings, and the ranking connection strings come before the ranking
    ''' reader ids. Neighbouring parameters share types, so a misplaced positional argument still
    ''' compiles and lands in the wrong field.
    ''' </summary>
    Public Sub New(g1 As Integer, g2 As Integer, g3 As Integer, g4 As Integer, g5 As Integer,
                   i1 As Integer, i2 As Integer, i3 As Integer, i4 As Integer, i5 As Integer,
                   cs1 As String, cs2 As String, cs3 As String, cs4 As String, cs5 As String,
                   p_polltime As Integer, p_tipoClassifica As Integer,
                   p_isLast1 As Boolean, p_isLast2 As Boolean, p_isLast3 As Boolean, p_isLast4 As Boolean, p_isLast5 As Boolean,
                   csc1 As String, csc2 As String, csc3 As String, csc4 As String, csc5 As String,
                   ic1 As Integer, ic2 As Integer, ic3 As Integer, ic4 As Integer, ic5 As Integer, p_Minclassificati As Integer)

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

        pollTime = p_polltime

        TipoClassifica = p_tipoClassifica


        isLast1 = p_isLast1
        isLast2 = p_isLast2
        isLast3 = p_isLast3
        isLast4 = p_isLast4
        isLast5 = p_isLast5

        ConnString_Classifica1 = csc1
        ConnString_Classifica2 = csc2
        ConnString_Classifica3 = csc3
        ConnString_Classifica4 = csc4
        ConnString_Classifica5 = csc5

        id_Lettore_Classifica1 = ic1
        id_Lettore_Classifica2 = ic2
        id_Lettore_Classifica3 = ic3
        id_Lettore_Classifica4 = ic4
        id_Lettore_Classifica5 = ic5

        MinClassificati = p_Minclassificati
    End Sub
End Class
