' Stand-in for the shared Office type library (Microsoft.Office.Core), written for this project:
' document property collections kept in memory, as the add-in reads and writes them on Word
' documents and Excel workbooks. Not the Office library; no COM.
Namespace Microsoft.Office.Core

    Public Enum MsoDocProperties
        msoPropertyTypeNumber = 1
        msoPropertyTypeBoolean = 2
        msoPropertyTypeDate = 3
        msoPropertyTypeString = 4
        msoPropertyTypeFloat = 5
    End Enum

    Public Enum MsoTriState
        msoFalse = 0
        msoTrue = -1
    End Enum

    ''' <summary>One named property; converts like its Value, as the COM default member does.</summary>
    Public Class DocumentProperty
        Implements IConvertible

        Public Property Name As String
        Public Property Value As Object
        Public Property Type As MsoDocProperties = MsoDocProperties.msoPropertyTypeString

        Public Sub New(name As String, value As Object)
            Me.Name = name
            Me.Value = value
        End Sub

        Public Sub Delete()
            If Parent IsNot Nothing Then Parent.Remove(Me)
        End Sub

        Friend Parent As DocumentProperties

        Public Overrides Function ToString() As String
            Return If(Value Is Nothing, "", Value.ToString())
        End Function

        Private Function Conv() As IConvertible
            Return CType(If(Value, CObj("")), IConvertible)
        End Function

        Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Return Conv().GetTypeCode()
        End Function
        Public Function ToBoolean(p As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return Conv().ToBoolean(p)
        End Function
        Public Function ToChar(p As IFormatProvider) As Char Implements IConvertible.ToChar
            Return Conv().ToChar(p)
        End Function
        Public Function ToSByte(p As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return Conv().ToSByte(p)
        End Function
        Public Function ToByte(p As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return Conv().ToByte(p)
        End Function
        Public Function ToInt16(p As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return Conv().ToInt16(p)
        End Function
        Public Function ToUInt16(p As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return Conv().ToUInt16(p)
        End Function
        Public Function ToInt32(p As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return Conv().ToInt32(p)
        End Function
        Public Function ToUInt32(p As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return Conv().ToUInt32(p)
        End Function
        Public Function ToInt64(p As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return Conv().ToInt64(p)
        End Function
        Public Function ToUInt64(p As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return Conv().ToUInt64(p)
        End Function
        Public Function ToSingle(p As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return Conv().ToSingle(p)
        End Function
        Public Function ToDouble(p As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return Conv().ToDouble(p)
        End Function
        Public Function ToDecimal(p As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return Conv().ToDecimal(p)
        End Function
        Public Function ToDateTime(p As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return Conv().ToDateTime(p)
        End Function
        Public Function ToString1(p As IFormatProvider) As String Implements IConvertible.ToString
            Return Conv().ToString(p)
        End Function
        Public Function ToType(t As Type, p As IFormatProvider) As Object Implements IConvertible.ToType
            Return Conv().ToType(t, p)
        End Function
    End Class

    ''' <summary>Built-in or custom properties of one document; unknown names are added on write.</summary>
    Public Class DocumentProperties
        Implements IEnumerable

        Private ReadOnly items As New List(Of DocumentProperty)

        Public Sub New(ParamArray names As String())
            For Each n As String In names
                items.Add(New DocumentProperty(n, "") With {.Parent = Me})
            Next
        End Sub

        Default Public Property Item(index As Object) As Object
            Get
                Return Find(index, True)
            End Get
            Set(value As Object)
                ' A name not found is added here as a new property holding the value, while in
                ' Office, Item with an unknown name raises an error and a custom property must
                ' first be made with Add.
                Dim p As DocumentProperty = Find(index, False)
                If p Is Nothing Then
                    p = New DocumentProperty(CStr(index), Nothing) With {.Parent = Me}
                    items.Add(p)
                End If
                p.Value = If(TypeOf value Is DocumentProperty, CType(value, DocumentProperty).Value, value)
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        ''' <summary>
        ''' LinkToContent, Type and LinkSource are ignored here, so every added property keeps the
        ''' string type, while Office's Add stores the given Type and can link the property to
        ''' content.
        ''' </summary>
        Public Function Add(name As String, LinkToContent As Boolean, Optional Type As Object = Nothing, Optional Value As Object = Nothing, Optional LinkSource As Object = Nothing) As DocumentProperty
            If Find(name, False) IsNot Nothing Then Throw New ArgumentException("Property exists: " & name)
            Dim p As New DocumentProperty(name, Value) With {.Parent = Me}
            items.Add(p)
            Return p
        End Function

        Friend Sub Remove(p As DocumentProperty)
            items.Remove(p)
        End Sub

        Private Function Find(index As Object, mustExist As Boolean) As DocumentProperty
            If TypeOf index Is Integer OrElse TypeOf index Is Short OrElse TypeOf index Is Long Then
                Return items(CInt(index) - 1)
            End If
            For Each p As DocumentProperty In items
                If String.Equals(p.Name, CStr(index), StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            If mustExist Then Throw New ArgumentException("No document property " & CStr(index))
            Return Nothing
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function

        ''' <summary>The property names Word and Excel hold on every document.</summary>
        Public Shared Function BuiltIn() As DocumentProperties
            ' Only these twelve names exist here, each starting as an empty string, while Office's
            ' built-in set is larger and also holds dates and counts such as the creation time and
            ' the number of pages.
            Return New DocumentProperties("Title", "Subject", "Author", "Keywords", "Comments", "Template", "Last Author",
                                          "Revision Number", "Application Name", "Category", "Manager", "Company")
        End Function
    End Class

End Namespace
