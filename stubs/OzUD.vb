'******************************************************************************
' Stand-in for the outside up-down box library (OzUD), which can't be had here.
' A NumericUpDown whose ValueChanged carries OzUD.ValueChangedEventArgs; the other
' properties that the form's designer sets are kept with no behaviour.
'******************************************************************************
Namespace OzUD

    Public Class ValueChangedEventArgs
        Inherits EventArgs
    End Class

    Public Class OzUD
        Inherits NumericUpDown

        Public Enum ENumCulletPosOnEnter
            [Default]
        End Enum
        Public Enum EnumInputType
            Number
        End Enum
        Public Enum ENumValueOnEnter
            None
        End Enum

        '値が変わる度に発行（入力・ボタン・コードからの設定）
        Public Shadows Event ValueChanged(ByVal sender As Object, ByVal e As ValueChangedEventArgs)

        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            MyBase.OnValueChanged(e)
            RaiseEvent ValueChanged(Me, New ValueChangedEventArgs)
        End Sub

        Public Property AddButtonColor As Color
        Public Property SubButtonColor As Color
        Public Property SelectionColor As Color
        Public Property AllowKeyInput As Boolean
        Public Property AutoIncrement As Boolean
        Public Property InsertMode As Boolean
        Public Property CulletPositionOnEnter As ENumCulletPosOnEnter
        Public Property InputType As EnumInputType
        Public Property ValueOnEnter As ENumValueOnEnter
        Public Property IntDate As Integer
        Public Property IntTime As Integer
        Public Property PaddingZeroLength As Integer
        Public Property Preset As Decimal
    End Class
End Namespace
