' Designer description of a ribbon separator, whose image and layout properties are fixed.
Option Compare Text
<HelpIDAttribute("1120"), CodeCategory("RibbonSeparator")> _
    Friend Class RibbonSeparator
    Inherits RibbonItem

    ''' <summary>
    ''' All three properties are designer-only and hidden. Their getters return fixed values
    ''' (Nothing, Nothing, Automatic) and their setters discard input, so a separator never carries
    ''' an image.
    ''' </summary>
    <OnlyForDesigner(), System.ComponentModel.Browsable(False)> _
    Public Property LargeImage() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    <OnlyForDesigner(), System.ComponentModel.Browsable(False)> _
    Public Property SmallImage() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    <OnlyForDesigner(), System.ComponentModel.Browsable(False)> _
    Public Property TextImageRelation() As TextImageRelationEnum
        Get
            Return TextImageRelationEnum.Automatic
        End Get
        Set(ByVal value As TextImageRelationEnum)
        End Set
    End Property


End Class
