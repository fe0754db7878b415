' Stand-in for the Iocomp EditDouble control, a commercial library that no registry serves: a text box that
' holds a number, shows it with its precision and units, takes a typed number on Enter or on leaving, keeps
' it within Min and Max and raises ValueChanged. Only the members that DMFC calls are here.
Namespace Types
    Public Enum PrecisionStyle
        ''' <summary>Precision is the number of decimals shown.</summary>
        Absolute
    End Enum
End Namespace

Namespace Classes
    Public Class ValueDoubleEventArgs
        Inherits EventArgs
    End Class
End Namespace

Namespace Instrumentation.Standard
    Public Class TextFormatting
        Public Property Precision As Integer = 3
        Public Property PrecisionStyle As Types.PrecisionStyle = Types.PrecisionStyle.Absolute
        Public Property UnitsText As String = ""
    End Class

    ''' <summary>
    ''' The value of an EditDouble. A number converts to it and back, so the value can be assigned and read
    ''' as a number; assigning one to EditDouble.Value sets AsDouble and keeps Min and Max.
    ''' </summary>
    Public Class ValueDouble
        Private ReadOnly Owner As EditDouble
        Private m_Value As Double
        Public Property Min As Double = Double.MinValue
        Public Property Max As Double = Double.MaxValue

        Friend Sub New(ByVal Owner As EditDouble)
            Me.Owner = Owner
        End Sub

        Public Property AsDouble As Double
            Get
                Return m_Value
            End Get
            Set(ByVal Value As Double)
                Value = Math.Min(Math.Max(Value, Min), Max)
                If Value = m_Value Then Return
                m_Value = Value
                If Owner IsNot Nothing Then Owner.OnValueChanged()
            End Set
        End Property

        Public ReadOnly Property AsInteger As Integer
            Get
                Return CInt(m_Value)
            End Get
        End Property

        Public Shared Widening Operator CType(ByVal Value As Double) As ValueDouble
            Return New ValueDouble(Nothing) With {.m_Value = Value}
        End Operator

        Public Shared Narrowing Operator CType(ByVal Value As ValueDouble) As Double
            Return Value.AsDouble
        End Operator
    End Class

    Public Class EditDouble
        Inherits TextBox

        Public Event ValueChanged(ByVal sender As Object, ByVal e As Classes.ValueDoubleEventArgs)
        Public ReadOnly Property TextFormatting As New TextFormatting
        Private ReadOnly m_Value As ValueDouble
        Private Loading As Boolean

        Public Sub New()
            m_Value = New ValueDouble(Me)
            ShowValue()
        End Sub

        Public Property Value As ValueDouble
            Get
                Return m_Value
            End Get
            Set(ByVal NewValue As ValueDouble)
                m_Value.AsDouble = NewValue.AsDouble
            End Set
        End Property

        ''' <summary>Between LoadingBegin and LoadingEnd values are set without raising ValueChanged.</summary>
        Public Sub LoadingBegin()
            Loading = True
        End Sub

        Public Sub LoadingEnd()
            Loading = False
            ShowValue()
        End Sub

        Friend Sub OnValueChanged()
            ShowValue()
            If Not Loading Then RaiseEvent ValueChanged(Me, New Classes.ValueDoubleEventArgs())
        End Sub

        Private Sub ShowValue()
            Text = (m_Value.AsDouble.ToString("F" & TextFormatting.Precision) & " " & TextFormatting.UnitsText).TrimEnd()
        End Sub

        ''' <summary>Takes the typed number, so that a KeyUp handler for Enter reads it; other text is undone.</summary>
        Private Sub TakeText()
            Dim Typed As Double
            Dim Number As String = Text
            If TextFormatting.UnitsText <> "" Then Number = Number.Replace(TextFormatting.UnitsText, "")
            If Double.TryParse(Number, Typed) Then m_Value.AsDouble = Typed
            ShowValue()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then TakeText()
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            TakeText()
            MyBase.OnLeave(e)
        End Sub
    End Class
End Namespace
