' Stand-in for the SourceGrid2 grid library, written from the callers in src/VOBJTool/frmInfo*.vb:
' the data models that say how a cell is edited (value type, null, default, range, combo values)
' and the validator types of its companion library.
Imports System.Globalization
Imports SourceLibrary.ComponentModel.Validator

Namespace SourceGrid2

    Public Class Utility
        ''' <summary>A text box model for values of the given type.</summary>
        Public Shared Function CreateDataModel(ByVal t As Type) As DataModels.IDataModel
            Return New DataModels.EditorTextBox(t)
        End Function
    End Class

    Namespace DataModels

        Public Interface IDataModel
            Inherits IValidator
        End Interface

        ''' <summary>Edits a cell in a text box; the text is turned into ValueType and checked against the limits.</summary>
        Public Class EditorTextBox
            Implements IDataModel
            Public ReadOnly ValueType As Type
            Friend Mapping As ValueMapping
            Private m_AllowNull As Boolean
            Private m_Default, m_Min, m_Max As Object

            Public Sub New(ByVal t As Type)
                ValueType = t
            End Sub

            Public Property AllowNull As Boolean Implements IValidator.AllowNull
                Get
                    Return m_AllowNull
                End Get
                Set(ByVal value As Boolean)
                    m_AllowNull = value
                End Set
            End Property
            Public Property DefaultValue As Object Implements IValidator.DefaultValue
                Get
                    Return m_Default
                End Get
                Set(ByVal value As Object)
                    m_Default = value
                End Set
            End Property
            Public Property MinimumValue As Object Implements IValidator.MinimumValue
                Get
                    Return m_Min
                End Get
                Set(ByVal value As Object)
                    m_Min = value
                End Set
            End Property
            Public Property MaximumValue As Object Implements IValidator.MaximumValue
                Get
                    Return m_Max
                End Get
                Set(ByVal value As Object)
                    m_Max = value
                End Set
            End Property

            ''' <summary>Converts a value to ValueType (invariant culture); Nothing when it cannot.</summary>
            Friend Function Convert(ByVal value As Object) As Object
                If value Is Nothing OrElse ValueType Is Nothing Then Return value
                Try
                    Return System.Convert.ChangeType(value, ValueType, CultureInfo.InvariantCulture)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Function

            ''' <summary>
            ''' Turns typed text into a value: empty text gives Nothing when AllowNull, else DefaultValue; a
            ''' mapped display string gives its value; a number outside Minimum..Maximum is refused.
            ''' </summary>
            Friend Overridable Function TryParse(ByVal text As String, ByRef result As Object) As Boolean
                text = text.Trim()
                If text = "" Then
                    If AllowNull Then result = Nothing : Return True
                    If DefaultValue Is Nothing Then Return False
                    result = Convert(DefaultValue)
                    Return result IsNot Nothing
                End If
                If Mapping IsNot Nothing Then
                    Dim k As Integer = Mapping.IndexOfDisplay(text)
                    If k >= 0 Then text = System.Convert.ToString(Mapping.ValueList(k), CultureInfo.InvariantCulture)
                End If
                Dim v As Object = Nothing
                If ValueType Is GetType(String) Then
                    v = text
                Else
                    Dim d As Double
                    If Not (Double.TryParse(text, NumberStyles.Float, CultureInfo.CurrentCulture, d) OrElse
                            Double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, d)) Then Return False
                    If m_Min IsNot Nothing AndAlso d < System.Convert.ToDouble(m_Min, CultureInfo.InvariantCulture) Then Return False
                    If m_Max IsNot Nothing AndAlso d > System.Convert.ToDouble(m_Max, CultureInfo.InvariantCulture) Then Return False
                    If ValueType Is GetType(Integer) AndAlso d <> Math.Floor(d) Then Return False
                    v = Convert(d)
                    If v Is Nothing Then Return False
                End If
                result = v
                Return True
            End Function

            ''' <summary>The text a cell shows for a value: its mapped display string, or the value itself.</summary>
            Friend Function ToDisplay(ByVal value As Object) As String
                If Mapping IsNot Nothing Then
                    Dim k As Integer = Mapping.IndexOfValue(value)
                    If k >= 0 Then Return System.Convert.ToString(Mapping.DisplayStringList(k))
                End If
                Return System.Convert.ToString(value)
            End Function
        End Class

        ''' <summary>Edits a cell in a combo box holding StandardValues; when exclusive only those may be chosen.</summary>
        Public Class EditorComboBox
            Inherits EditorTextBox
            Public StandardValues As System.Collections.ICollection
            Public StandardValuesExclusive As Boolean
            Public AllowStringConversion As Boolean = True

            Public Sub New(ByVal t As Type)
                MyBase.New(t)
            End Sub
            Public Sub New(ByVal t As Type, ByVal standardValues As System.Collections.ICollection, ByVal exclusive As Boolean)
                MyBase.New(t)
                Me.StandardValues = standardValues
                StandardValuesExclusive = exclusive
            End Sub

            Friend Overrides Function TryParse(ByVal text As String, ByRef result As Object) As Boolean
                Dim v As Object = Nothing
                If Not MyBase.TryParse(text, v) Then Return False
                If StandardValuesExclusive AndAlso StandardValues IsNot Nothing Then
                    Dim found As Boolean = False
                    For Each s As Object In StandardValues
                        If Object.Equals(Convert(s), v) Then found = True
                    Next
                    If Not found Then Return False
                End If
                result = v
                Return True
            End Function
        End Class

    End Namespace
End Namespace

Namespace SourceLibrary.ComponentModel.Validator

    Public Interface IValidator
        Property AllowNull As Boolean
        Property DefaultValue As Object
        Property MinimumValue As Object
        Property MaximumValue As Object
    End Interface

    ''' <summary>Pairs values with the strings shown for them, by position in the two lists.</summary>
    Public Class ValueMapping
        Public ValueList As System.Collections.IList
        Public DisplayStringList As System.Collections.IList

        ''' <summary>The validator (a grid data model) shows and accepts the display strings from now on.</summary>
        Public Sub BindValidator(ByVal v As IValidator)
            DirectCast(v, SourceGrid2.DataModels.EditorTextBox).Mapping = Me
        End Sub

        Friend Function IndexOfValue(ByVal value As Object) As Integer
            If ValueList Is Nothing OrElse DisplayStringList Is Nothing Then Return -1
            For k As Integer = 0 To Math.Min(ValueList.Count, DisplayStringList.Count) - 1
                If Object.Equals(ValueList(k), value) OrElse
                   System.Convert.ToString(ValueList(k)) = System.Convert.ToString(value) Then Return k
            Next
            Return -1
        End Function

        Friend Function IndexOfDisplay(ByVal text As String) As Integer
            If ValueList Is Nothing OrElse DisplayStringList Is Nothing Then Return -1
            For k As Integer = 0 To Math.Min(ValueList.Count, DisplayStringList.Count) - 1
                If String.Equals(System.Convert.ToString(DisplayStringList(k)), text, StringComparison.OrdinalIgnoreCase) Then Return k
            Next
            Return -1
        End Function
    End Class

End Namespace
