''' <summary>
''' Holds a set of general display options as public fields of a serializable object, read and
''' written directly by callers. A new instance starts with the type defaults, 0 for
''' DefaultNumeroPremiati and Name_Format and False for the other booleans, plus True for
''' isPettoraleSeCorsaLunga from its initializer.
''' </summary>
<Serializable> _
Public Class PRM_OpzioniGenerali

    Public Sub New()
        ' The parameterless constructor supplies all 16 arguments in declared order.
        Me.New(0, False, False, False, False, False, False, False, False, False, False, False, False, False, 0, True)
    End Sub
    ''' <summary>
    ''' The sixteen parameters mirror the sixteen fields in name and declared order, so a call lines
    ''' up with the field list position by position.
    ''' </summary>
    Public Sub New(DefaultNumeroPremiati As Integer,
                   MostraBandiere As Boolean,
                   IsMostraGiro As Boolean,
                   IsMostraVelocità As Boolean,
                   IsMostraMetri As Boolean,
                   IsMostraRecord1 As Boolean,
                   IsMostraRecord2 As Boolean,
                   IsMostraRecord3 As Boolean,
                   IsCronDistacco As Boolean,
                   IsIndoor As Boolean,
                   IsLapToGo As Boolean,
                   IsAbilitaDescrizioni As Boolean,
                   Isshowvel799 As Boolean,
                   ForceLowerCase As Boolean,
                   Name_Format As Integer,
                   ByVal isPettoraleSeCorsaLunga As Boolean)

    End Sub

    ''' <summary>
    ''' Because the class is marked Serializable, each of these public fields is part of the
    ''' serialized state, so renaming or retyping one changes the stored form.
    ''' </summary>
    Public DefaultNumeroPremiati As Integer
    Public MostraBandiere As Boolean
    Public IsMostraGiro As Boolean
    Public IsMostraVelocità As Boolean
    Public IsMostraMetri As Boolean
    Public IsMostraRecord1 As Boolean
    Public IsMostraRecord2 As Boolean
    Public IsMostraRecord3 As Boolean
    Public IsCronDistacco As Boolean
    Public IsIndoor As Boolean
    Public IsLapToGo As Boolean
    Public IsAbilitaDescrizioni As Boolean
    Public Isshowvel799 As Boolean
    Public ForceLowerCase As Boolean
    ''' <summary>
    ''' Name_Format takes any Integer, negative ones included, with no range check here.
    ''' </summary>
    Public Name_Format As Integer

    ''' <summary>
    ''' This field is True from its initializer. The other fields start at 0 or False as their types
    ''' give.
    ''' </summary>
    Public isPettoraleSeCorsaLunga As Boolean = True
End Class
