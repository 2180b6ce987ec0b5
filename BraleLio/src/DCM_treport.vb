''' <summary>
''' Wraps one record of the "treport" table as typed properties, each of which reads or writes a
''' single named column through a DataControlManager. The constructor either builds its own manager
''' and has it read the chosen id, or adopts a manager passed in without reading anything. After
''' that, the public id field picks the record that every getter and setter addresses. Reads go
''' through DataDcmGet and writes through DataDcmSet, each time with the tableName field, a literal
''' column name and the current id, while Update hands the table name and a caller-supplied id to
''' DataDcmUpdate. Because dcm, tableName and id are public and used by every accessor, reassigning
''' any of them changes the target of all later property calls and of Update.
''' </summary>
Public Class Dcm_treport

    ''' <summary>
    ''' Manager that every accessor forwards to. When one is passed to the constructor, this object
    ''' and the caller hold the same instance rather than separate ones, so several wrappers built
    ''' over one manager all work through it.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' Field initializers run before the constructor body, so this value is already set when the
    ''' constructor passes it to New DataControlManager. Every accessor also sends it as the first
    ''' argument, so reassigning it after construction changes the table name used by later calls
    ''' but not the one the self-created manager was built with.
    ''' </summary>
    Public tableName As String = "treport"
    ''' <summary>
    ''' Key sent with every get and set. It is independent of the rt_id column: writing rt_id leaves
    ''' this field unchanged. Changing this field later redirects the properties to another id
    ''' without any new DataDcmRead being issued for it.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' The path is chosen by whether a manager is supplied. The optional id defaults to 0, and only
    ''' the self-created path treats 0 specially.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)
        ' With no manager supplied, the object creates one and has it read the chosen id, so it
        ' stands on its own rather than sharing data another caller has prepared.
        If dcm Is Nothing Then
            ' The new manager is constructed with the table name, which already holds "treport"
            ' because of the field initializer.
            Me.dcm = New DataControlManager(tableName)
            ' An id of 0, which is also the default, is replaced by 1. For example, New
            ' Dcm_treport(Nothing) reads and addresses id 1, and New Dcm_treport(Nothing, 7) uses
            ' 7, so id 0 itself cannot be selected on this path.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read uses Me.id after the 0-to-1 substitution, so on this path the id passed to
            ' DataDcmRead always equals the one the properties later send. This line must stay
            ' after the assignments above it.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' When a manager is supplied, no DataDcmRead is issued here. Whatever the properties
            ' will access must already have been prepared by the caller through that manager.
            Me.dcm = dcm
            ' The id is taken exactly as given, with no substitution. New Dcm_treport(m) therefore
            ' addresses id 0, while New Dcm_treport(Nothing) addresses id 1.
            Me.id = id
        End If
    End Sub

    ''' <summary>
    ''' The argument defaults to 0 and is not linked to the id field. r.Update() passes 0, whereas
    ''' r.Update(r.id) passes the record's own id, so callers choose explicitly which id reaches
    ''' DataDcmUpdate.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        ' The table name comes from the public field, so reassigning tableName changes which name
        ' is sent. The third argument is always the empty string in this class.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub
    ''' <summary>
    ''' Reading rt_id fetches the column through the id field. Writing it does not re-key the
    ''' object: after r.rt_id = 9, every property still addresses the previous value of r.id.
    ''' </summary>
    Public Property rt_id As Integer
        Get
            ' Each getter returns whatever DataDcmGet yields, converted to the property type. If
            ' that result is Nothing, the language rules give 0 for Integer and Decimal properties
            ' and Nothing for String properties. Nothing is cached, so two reads mean two calls.
            Return dcm.DataDcmGet(tableName, "rt_id", id)
        End Get
        Set(value As Integer)
            ' Each setter forwards the value together with the table, column and current id. No
            ' setter calls Update, so code that changes columns and wants them saved through this
            ' class calls Update afterward.
            dcm.DataDcmSet(tableName, "rt_id", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_report and the accessors after it follow the same get and set pattern. Only the column
    ''' literal and the declared type differ between them.
    ''' </summary>
    Public Property rt_report As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_report", id)
        End Get
        Set(value As Integer)
            ' The setter sends the Integer value as given. No range or existence check is made in
            ' this class.
            dcm.DataDcmSet(tableName, "rt_report", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_userid and rt_username are written independently, and nothing here keeps them consistent
    ''' with each other.
    ''' </summary>
    Public Property rt_userid As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_userid", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_userid", value, id)
        End Set
    End Property
    Public Property rt_username As String
        Get
            ' If DataDcmGet yields a number rather than a string, the conversion to String on
            ' return formats it with the current culture, for example 3.5 as "3,5" where the
            ' decimal separator is a comma.
            Return dcm.DataDcmGet(tableName, "rt_username", id)
        End Get
        Set(value As String)
            ' The string is passed through unchanged, including Nothing or an empty value. This
            ' class does no trimming and no length check.
            dcm.DataDcmSet(tableName, "rt_username", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_title uses the same String pattern as rt_username: a fresh DataDcmGet on each read and a
    ''' DataDcmSet on each write, with no local copy.
    ''' </summary>
    Public Property rt_title As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_title", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_title", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The twenty properties rt_l01 through rt_l20 are Integer columns that differ only in the
    ''' column literal. Renaming a column means editing the matching string, which the compiler
    ''' cannot check.
    ''' </summary>
    Public Property rt_l01 As Integer
        Get
            ' If DataDcmGet yields a fractional or wider numeric value, the conversion to Integer
            ' rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4. Values outside the Int32
            ' range raise an OverflowException.
            Return dcm.DataDcmGet(tableName, "rt_l01", id)
        End Get
        Set(value As Integer)
            ' The Integer value is widened only if DataDcmSet takes a broader parameter type. The
            ' id sent is the field's value at the moment of the call.
            dcm.DataDcmSet(tableName, "rt_l01", value, id)
        End Set
    End Property
    Public Property rt_l02 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l02", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l02", value, id)
        End Set
    End Property
    Public Property rt_l03 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l03", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l03", value, id)
        End Set
    End Property
    Public Property rt_l04 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l04", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l04", value, id)
        End Set
    End Property
    Public Property rt_l05 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l05", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l05", value, id)
        End Set
    End Property
    Public Property rt_l06 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l06", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l06", value, id)
        End Set
    End Property
    Public Property rt_l07 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l07", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l07", value, id)
        End Set
    End Property
    Public Property rt_l08 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l08", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l08", value, id)
        End Set
    End Property
    Public Property rt_l09 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l09", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l09", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_l10 is the midpoint of the integer block. Each of these properties costs one manager call
    ''' per access, so reading all twenty means twenty DataDcmGet calls.
    ''' </summary>
    Public Property rt_l10 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l10", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l10", value, id)
        End Set
    End Property
    Public Property rt_l11 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l11", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l11", value, id)
        End Set
    End Property
    Public Property rt_l12 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l12", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l12", value, id)
        End Set
    End Property
    Public Property rt_l13 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l13", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l13", value, id)
        End Set
    End Property
    Public Property rt_l14 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l14", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l14", value, id)
        End Set
    End Property
    Public Property rt_l15 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l15", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l15", value, id)
        End Set
    End Property
    Public Property rt_l16 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l16", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l16", value, id)
        End Set
    End Property
    Public Property rt_l17 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l17", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l17", value, id)
        End Set
    End Property
    Public Property rt_l18 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l18", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l18", value, id)
        End Set
    End Property
    Public Property rt_l19 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l19", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l19", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_l20 closes the integer block. The string block that follows runs to thirty entries, so
    ''' the two blocks do not pair up index by index.
    ''' </summary>
    Public Property rt_l20 As Integer
        Get
            Return dcm.DataDcmGet(tableName, "rt_l20", id)
        End Get
        Set(value As Integer)
            dcm.DataDcmSet(tableName, "rt_l20", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The thirty properties rt_s01 through rt_s30 are String columns with the same forwarding
    ''' pattern. Their getters convert a numeric result to text and pass a Nothing result through as
    ''' Nothing.
    ''' </summary>
    Public Property rt_s01 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s01", id)
        End Get
        Set(value As String)
            ' Assigning an empty string and assigning Nothing are both forwarded as they are. Any
            ' difference between the two is decided by DataDcmSet, not by this class.
            dcm.DataDcmSet(tableName, "rt_s01", value, id)
        End Set
    End Property
    Public Property rt_s02 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s02", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s02", value, id)
        End Set
    End Property
    Public Property rt_s03 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s03", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s03", value, id)
        End Set
    End Property
    Public Property rt_s04 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s04", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s04", value, id)
        End Set
    End Property
    Public Property rt_s05 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s05", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s05", value, id)
        End Set
    End Property
    Public Property rt_s06 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s06", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s06", value, id)
        End Set
    End Property
    Public Property rt_s07 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s07", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s07", value, id)
        End Set
    End Property
    Public Property rt_s08 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s08", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s08", value, id)
        End Set
    End Property
    Public Property rt_s09 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s09", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s09", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_s10 follows the same pattern as the other string slots. Setting it while id points at a
    ''' different record writes into that record, because the id is read at call time.
    ''' </summary>
    Public Property rt_s10 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s10", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s10", value, id)
        End Set
    End Property
    Public Property rt_s11 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s11", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s11", value, id)
        End Set
    End Property
    Public Property rt_s12 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s12", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s12", value, id)
        End Set
    End Property
    Public Property rt_s13 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s13", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s13", value, id)
        End Set
    End Property
    Public Property rt_s14 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s14", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s14", value, id)
        End Set
    End Property
    Public Property rt_s15 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s15", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s15", value, id)
        End Set
    End Property
    Public Property rt_s16 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s16", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s16", value, id)
        End Set
    End Property
    Public Property rt_s17 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s17", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s17", value, id)
        End Set
    End Property
    Public Property rt_s18 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s18", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s18", value, id)
        End Set
    End Property
    Public Property rt_s19 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s19", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s19", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_s20 through rt_s30 extend the string block beyond the twenty slots used by the integer
    ''' block, and they behave identically to the earlier ones.
    ''' </summary>
    Public Property rt_s20 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s20", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s20", value, id)
        End Set
    End Property
    Public Property rt_s21 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s21", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s21", value, id)
        End Set
    End Property
    Public Property rt_s22 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s22", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s22", value, id)
        End Set
    End Property
    Public Property rt_s23 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s23", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s23", value, id)
        End Set
    End Property
    Public Property rt_s24 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s24", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s24", value, id)
        End Set
    End Property
    Public Property rt_s25 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s25", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s25", value, id)
        End Set
    End Property
    Public Property rt_s26 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s26", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s26", value, id)
        End Set
    End Property
    Public Property rt_s27 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s27", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s27", value, id)
        End Set
    End Property
    Public Property rt_s28 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s28", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s28", value, id)
        End Set
    End Property
    Public Property rt_s29 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s29", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s29", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_s30 is the last plain string slot. The Decimal block starts right after it.
    ''' </summary>
    Public Property rt_s30 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_s30", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_s30", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The fifty properties rt_m01 through rt_m50 are Decimal columns. Decimal keeps base-10
    ''' fractions exact, so 0.10 + 0.20 equals 0.30 exactly, which Double arithmetic would not
    ''' guarantee.
    ''' </summary>
    Public Property rt_m01 As Decimal
        Get
            ' If DataDcmGet yields a Double, the conversion to Decimal keeps at most about fifteen
            ' significant digits. A value outside the Decimal range raises an OverflowException.
            Return dcm.DataDcmGet(tableName, "rt_m01", id)
        End Get
        Set(value As Decimal)
            ' The Decimal value is forwarded with its scale intact, so 1.50 and 1.5 reach
            ' DataDcmSet as the different representations they are.
            dcm.DataDcmSet(tableName, "rt_m01", value, id)
        End Set
    End Property
    Public Property rt_m02 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m02", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m02", value, id)
        End Set
    End Property
    Public Property rt_m03 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m03", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m03", value, id)
        End Set
    End Property
    Public Property rt_m04 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m04", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m04", value, id)
        End Set
    End Property
    Public Property rt_m05 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m05", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m05", value, id)
        End Set
    End Property
    Public Property rt_m06 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m06", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m06", value, id)
        End Set
    End Property
    Public Property rt_m07 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m07", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m07", value, id)
        End Set
    End Property
    Public Property rt_m08 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m08", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m08", value, id)
        End Set
    End Property
    Public Property rt_m09 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m09", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m09", value, id)
        End Set
    End Property
    Public Property rt_m10 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m10", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m10", value, id)
        End Set
    End Property
    Public Property rt_m11 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m11", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m11", value, id)
        End Set
    End Property
    Public Property rt_m12 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m12", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m12", value, id)
        End Set
    End Property
    Public Property rt_m13 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m13", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m13", value, id)
        End Set
    End Property
    Public Property rt_m14 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m14", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m14", value, id)
        End Set
    End Property
    Public Property rt_m15 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m15", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m15", value, id)
        End Set
    End Property
    Public Property rt_m16 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m16", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m16", value, id)
        End Set
    End Property
    Public Property rt_m17 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m17", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m17", value, id)
        End Set
    End Property
    Public Property rt_m18 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m18", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m18", value, id)
        End Set
    End Property
    Public Property rt_m19 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m19", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m19", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_m20 sits in the middle of the Decimal block, and each access is again one separate
    ''' manager call. Summing rt_m01 to rt_m20 therefore issues twenty reads with no batching in
    ''' this class.
    ''' </summary>
    Public Property rt_m20 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m20", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m20", value, id)
        End Set
    End Property
    Public Property rt_m21 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m21", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m21", value, id)
        End Set
    End Property
    Public Property rt_m22 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m22", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m22", value, id)
        End Set
    End Property
    Public Property rt_m23 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m23", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m23", value, id)
        End Set
    End Property
    Public Property rt_m24 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m24", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m24", value, id)
        End Set
    End Property
    Public Property rt_m25 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m25", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m25", value, id)
        End Set
    End Property
    Public Property rt_m26 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m26", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m26", value, id)
        End Set
    End Property
    Public Property rt_m27 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m27", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m27", value, id)
        End Set
    End Property
    Public Property rt_m28 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m28", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m28", value, id)
        End Set
    End Property
    Public Property rt_m29 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m29", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m29", value, id)
        End Set
    End Property
    Public Property rt_m30 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m30", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m30", value, id)
        End Set
    End Property
    Public Property rt_m31 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m31", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m31", value, id)
        End Set
    End Property
    Public Property rt_m32 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m32", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m32", value, id)
        End Set
    End Property
    Public Property rt_m33 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m33", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m33", value, id)
        End Set
    End Property
    Public Property rt_m34 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m34", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m34", value, id)
        End Set
    End Property
    Public Property rt_m35 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m35", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m35", value, id)
        End Set
    End Property
    Public Property rt_m36 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m36", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m36", value, id)
        End Set
    End Property
    Public Property rt_m37 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m37", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m37", value, id)
        End Set
    End Property
    Public Property rt_m38 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m38", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m38", value, id)
        End Set
    End Property
    Public Property rt_m39 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m39", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m39", value, id)
        End Set
    End Property
    Public Property rt_m40 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m40", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m40", value, id)
        End Set
    End Property
    Public Property rt_m41 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m41", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m41", value, id)
        End Set
    End Property
    Public Property rt_m42 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m42", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m42", value, id)
        End Set
    End Property
    Public Property rt_m43 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m43", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m43", value, id)
        End Set
    End Property
    Public Property rt_m44 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m44", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m44", value, id)
        End Set
    End Property
    Public Property rt_m45 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m45", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m45", value, id)
        End Set
    End Property
    Public Property rt_m46 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m46", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m46", value, id)
        End Set
    End Property
    Public Property rt_m47 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m47", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m47", value, id)
        End Set
    End Property
    Public Property rt_m48 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m48", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m48", value, id)
        End Set
    End Property
    Public Property rt_m49 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m49", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m49", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_m50 is the last Decimal slot. All fifty share the same table name and id, so changing
    ''' either one redirects the whole block.
    ''' </summary>
    Public Property rt_m50 As Decimal
        Get
            Return dcm.DataDcmGet(tableName, "rt_m50", id)
        End Get
        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "rt_m50", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The twenty properties rt_p01 through rt_p20 are String columns handled exactly like the rt_s
    ''' block. They differ only in the column names sent to the manager.
    ''' </summary>
    Public Property rt_p01 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p01", id)
        End Get
        Set(value As String)
            ' Like the other string setters, this forwards the value unchanged, with the id
            ' field's current value as the key.
            dcm.DataDcmSet(tableName, "rt_p01", value, id)
        End Set
    End Property
    Public Property rt_p02 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p02", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p02", value, id)
        End Set
    End Property
    Public Property rt_p03 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p03", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p03", value, id)
        End Set
    End Property
    Public Property rt_p04 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p04", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p04", value, id)
        End Set
    End Property
    Public Property rt_p05 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p05", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p05", value, id)
        End Set
    End Property
    Public Property rt_p06 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p06", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p06", value, id)
        End Set
    End Property
    Public Property rt_p07 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p07", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p07", value, id)
        End Set
    End Property
    Public Property rt_p08 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p08", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p08", value, id)
        End Set
    End Property
    Public Property rt_p09 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p09", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p09", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_p10 follows the same String pattern. Reading it after changing id fetches from the new id
    ''' without any DataDcmRead for that id having been issued here.
    ''' </summary>
    Public Property rt_p10 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p10", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p10", value, id)
        End Set
    End Property
    Public Property rt_p11 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p11", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p11", value, id)
        End Set
    End Property
    Public Property rt_p12 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p12", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p12", value, id)
        End Set
    End Property
    Public Property rt_p13 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p13", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p13", value, id)
        End Set
    End Property
    Public Property rt_p14 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p14", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p14", value, id)
        End Set
    End Property
    Public Property rt_p15 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p15", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p15", value, id)
        End Set
    End Property
    Public Property rt_p16 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p16", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p16", value, id)
        End Set
    End Property
    Public Property rt_p17 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p17", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p17", value, id)
        End Set
    End Property
    Public Property rt_p18 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p18", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p18", value, id)
        End Set
    End Property
    Public Property rt_p19 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p19", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p19", value, id)
        End Set
    End Property
    ''' <summary>
    ''' rt_p20 closes this string block.
    ''' </summary>
    Public Property rt_p20 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_p20", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_p20", value, id)
        End Set
    End Property
    ''' <summary>
    ''' The five properties rt_t01 through rt_t05 are the last String columns, using the same
    ''' forwarding and conversion rules as the other string accessors.
    ''' </summary>
    Public Property rt_t01 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_t01", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_t01", value, id)
        End Set
    End Property
    Public Property rt_t02 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_t02", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_t02", value, id)
        End Set
    End Property
    Public Property rt_t03 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_t03", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_t03", value, id)
        End Set
    End Property
    Public Property rt_t04 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_t04", id)
        End Get
        Set(value As String)
            dcm.DataDcmSet(tableName, "rt_t04", value, id)
        End Set
    End Property
    Public Property rt_t05 As String
        Get
            Return dcm.DataDcmGet(tableName, "rt_t05", id)
        End Get
        Set(value As String)
            ' This is the last setter. Like all the others, it leaves saving to a separate Update
            ' call.
            dcm.DataDcmSet(tableName, "rt_t05", value, id)
        End Set
    End Property
End Class
