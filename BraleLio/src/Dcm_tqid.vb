' Exposes one row of the tqid table as typed properties, and sends every read and write through a
' DataControlManager. The constructor either builds and loads its own manager or takes one from
' the caller. After that, the accessors share three pieces of state: the dcm manager, the
' tableName string and the id key. Each getter calls DataDcmGet and each setter calls DataDcmSet
' with the same coordinates: the table name, a column-name literal spelled like the property, and
' id. Update is the only member that calls DataDcmUpdate. No setter calls it, so code that depends
' on that call must invoke Update itself after assigning properties.
Imports System.Data.SqlClient

Imports BrileRio

''' <summary>
''' Holds no values of its own besides the three fields. Every property access is a separate call
''' into the manager, so reading the same property twice makes two DataDcmGet calls. Writing one
''' property and then reading it back goes through DataDcmSet and then DataDcmGet, with nothing
''' cached in between.
''' </summary>
Public Class Dcm_tqid
    ''' <summary>
    ''' Public and possibly shared. When a caller passes a manager into the constructor, this object
    ''' and the caller work through the same instance. Assigning a different manager here afterwards
    ''' redirects every accessor and Update to that manager, because none of them keeps its own
    ''' reference.
    ''' </summary>
    Public dcm As DataControlManager
    ''' <summary>
    ''' The field initializer runs before the constructor body. So when the constructor builds its
    ''' own manager with New DataControlManager(tableName), it already passes "tqid". The field is
    ''' public and not read-only. Reassigning it later changes the table named by every accessor and
    ''' by Update, because each call reads the field at call time.
    ''' </summary>
    Public tableName As String = "tqid"
    ''' <summary>
    ''' Row key passed as the last argument to every DataDcmGet and DataDcmSet call. Changing it
    ''' after construction points all accessors at another row without any new read. Update does not
    ''' use this field; it takes its own argument.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Two construction paths. If dcm is Nothing, the object creates its own manager for tqid,
    ''' picks a row key and reads that row. If dcm is supplied, the object takes it over unchanged
    ''' and stores id as given. For example, New Dcm_tqid(Nothing) reads row 1, New
    ''' Dcm_tqid(Nothing, 7) reads row 7, and New Dcm_tqid(existingManager) stores id 0 and issues
    ''' no read.
    ''' </summary>
    Public Sub New(dcm As DataControlManager, Optional id As Integer = 0)

        ' The manager argument alone chooses the branch. A non-Nothing manager skips both the id
        ' defaulting and the DataDcmRead call below, whatever id holds.
        If dcm Is Nothing Then
            ' tableName is already "tqid" here because field initializers run before this body.
            ' The new manager belongs to this instance alone unless someone later reads the public
            ' dcm field.
            Me.dcm = New DataControlManager(tableName)
            ' Only zero counts as "no id given", which is also the Optional default. Any other
            ' value, including a negative number, passes through unchanged. With id = 0 the stored
            ' key becomes 1; with id = 12 it stays 12.
            If id = 0 Then
                Me.id = 1
            Else
                Me.id = id
            End If
            ' The read uses Me.id after the defaulting step, not the id parameter. That way the
            ' row that is loaded and the key every accessor later passes are the same value.
            ' Reading with the parameter would send 0 whenever the caller omitted it, while the
            ' accessors would use 1.
            Me.dcm.DataDcmRead(Me.id)
        Else
            ' Adopts the caller's manager. No DataDcmRead is issued on this path, so the
            ' properties see whatever state that manager is in when they are called.
            Me.dcm = dcm
            ' Copied without the zero-to-one defaulting used in the other branch. A call with a
            ' manager and no id therefore leaves the key at 0, and every accessor then passes 0 to
            ' the manager.
            Me.id = id
        End If
    End Sub


    ''' <summary>
    ''' Forwards to DataDcmUpdate with the table name, the thisId argument and an empty string. The
    ''' key sent is the argument, not the id field. Update() with no argument passes 0 even when the
    ''' object was built for row 1 or row 7. A caller who wants the instance's own row must pass
    ''' obj.id explicitly.
    ''' </summary>
    Public Sub Update(Optional thisId As Integer = 0)
        ' The third argument is always the empty string from this class. Whatever the manager does
        ' with that parameter, no caller of Update can supply a different value through this
        ' method.
        dcm.DataDcmUpdate(tableName, thisId, "")
    End Sub

    ''' <summary>
    ''' Pattern shared by every property below. The getter returns DataDcmGet(tableName, column, id)
    ''' as the declared type, and the setter hands the value to DataDcmSet with the same table,
    ''' column and id. The column literal appears twice per property, once in Get and once in Set.
    ''' Renaming a column means changing both strings, and renaming the property alone leaves the
    ''' column name untouched.
    ''' </summary>
    Public Property qid_id As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_id", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_id", value, id)
        End Set
    End Property


    ''' <summary>
    ''' Declared As Object, so neither direction applies any type conversion in this class. Whatever
    ''' DataDcmGet returns reaches the caller as is, and whatever is assigned is forwarded as is.
    ''' Code that reads this property has to handle the runtime type itself.
    ''' </summary>
    Public Property qid_date As Object

        Get
            Return dcm.DataDcmGet(tableName, "qid_date", id)
        End Get

        Set(value As Object)
            dcm.DataDcmSet(tableName, "qid_date", value, id)
        End Set
    End Property


    ''' <summary>
    ''' String-typed column. The setter forwards the string, including Nothing or an empty string,
    ''' unchanged to DataDcmSet. This class performs no trimming, length check or default
    ''' substitution.
    ''' </summary>
    Public Property qid_tag As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_tag", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_tag", value, id)
        End Set
    End Property

    Public Property qid_street As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_street", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_street", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Stored as an Integer, while qid_rawcity further down holds a String. The two are separate
    ''' columns with their own accessors, so assigning one never changes the other through this
    ''' class. Code that keeps them consistent must set both.
    ''' </summary>
    Public Property qid_city As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_city", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_city", value, id)
        End Set
    End Property

    Public Property qid_country As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_country", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_country", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Currency and currency-symbol columns are both Integer here. Their values are passed through
    ''' as numbers with no lookup or formatting in this class.
    ''' </summary>
    Public Property qid_currency As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_currency", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_currency", value, id)
        End Set
    End Property

    Public Property qid_currencysymbol As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_currencysymbol", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_currencysymbol", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The next three properties are independent Integer columns whose names differ by only a
    ''' letter or two, such as autoprocesstasId and autoprocessrtasId. Check the exact literal in
    ''' both Get and Set when editing them, because a typo addresses another column or one the
    ''' manager does not know.
    ''' </summary>
    Public Property qid_jobloggertasId As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_jobloggertasId", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_jobloggertasId", value, id)
        End Set
    End Property

    Public Property qid_autoprocesstasId As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_autoprocesstasId", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_autoprocesstasId", value, id)
        End Set
    End Property

    Public Property qid_autoprocessrtasId As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_autoprocessrtasId", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_autoprocessrtasId", value, id)
        End Set
    End Property

    Public Property qid_language As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_language", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_language", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Nothing here limits its range; any Integer value, including negative
    ''' numbers, is forwarded to DataDcmSet as assigned.
    ''' </summary>
    Public Property qid_decimals As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_decimals", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_decimals", value, id)
        End Set
    End Property

    Public Property qid_telzone As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_telzone", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_telzone", value, id)
        End Set
    End Property

    Public Property qid_footer As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_footer", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_footer", value, id)
        End Set
    End Property

    Public Property qid_modules As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_modules", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_modules", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Serial, maxpc and the three ver columns that follow are plain Integer pass-throughs. This
    ''' class does no comparison, increment or validation on them, so any rule tying them together
    ''' has to be enforced by callers.
    ''' </summary>
    Public Property qid_serial As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_serial", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_serial", value, id)
        End Set
    End Property

    Public Property qid_maxpc As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_maxpc", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_maxpc", value, id)
        End Set
    End Property

    Public Property qid_vercom As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_vercom", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_vercom", value, id)
        End Set
    End Property

    Public Property qid_verddl As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_verddl", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_verddl", value, id)
        End Set
    End Property

    Public Property qid_verpgm As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_verpgm", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_verpgm", value, id)
        End Set
    End Property

    Public Property qid_patdoc As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_patdoc", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_patdoc", value, id)
        End Set
    End Property

    Public Property qid_patlib As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_patlib", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_patlib", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Flag-like columns in this table are not all typed alike. qid_isbeta is an Integer, while
    ''' qid_isupdating, qid_isbusy and qid_isboot are Booleans. Assign the declared type, because
    ''' the setter hands exactly that type to DataDcmSet.
    ''' </summary>
    Public Property qid_isbeta As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_isbeta", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_isbeta", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column. The getter returns DataDcmGet's result as a Boolean and the setter forwards
    ''' True or False unchanged.
    ''' </summary>
    Public Property qid_isupdating As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_isupdating", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_isupdating", value, id)
        End Set
    End Property

    Public Property qid_isbusy As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_isbusy", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_isbusy", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The qid_bokbol properties from here down are separate Boolean columns, each with its own
    ''' getter and setter. Setting one never touches another, so callers that treat several as a
    ''' group must assign each one.
    ''' </summary>
    Public Property qid_bokbolbokcpy As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolbokcpy", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolbokcpy", value, id)
        End Set
    End Property

    Public Property qid_bokbolbokhon As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolbokhon", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolbokhon", value, id)
        End Set
    End Property

    Public Property qid_bokbolbokrap As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolbokrap", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolbokrap", value, id)
        End Set
    End Property

    Public Property qid_bokbolboksec As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolboksec", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolboksec", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The column literal is the full name with the nonbillable suffix. It is a different column
    ''' from qid_bokbolboksec above, and writing one leaves the other unchanged.
    ''' </summary>
    Public Property qid_bokbolboksecnonbillable As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolboksecnonbillable", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolboksecnonbillable", value, id)
        End Set
    End Property

    Public Property qid_bokbolcntpag As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolcntpag", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolcntpag", value, id)
        End Set
    End Property

    Public Property qid_bokbolcpynul As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolcpynul", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolcpynul", value, id)
        End Set
    End Property

    Public Property qid_bokbolkilaut As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolkilaut", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolkilaut", value, id)
        End Set
    End Property

    Public Property qid_bokbolsavdoc As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolsavdoc", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolsavdoc", value, id)
        End Set
    End Property

    Public Property qid_bokbolsecadd As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolsecadd", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolsecadd", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Decimal column. Values keep decimal precision on their way to DataDcmSet, and the getter
    ''' returns the result as Decimal, so no Double rounding is introduced in this class.
    ''' </summary>
    Public Property qid_bokcnthonuur As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokcnthonuur", id)
        End Get

        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "qid_bokcnthonuur", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This column and the _excel and _mail variants after it are three independent Integer
    ''' columns. Writing the base one does not update the suffixed ones.
    ''' </summary>
    Public Property qid_bokcntrapdag As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokcntrapdag", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokcntrapdag", value, id)
        End Set
    End Property

    Public Property qid_bokcntrapdag_excel As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokcntrapdag_excel", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokcntrapdag_excel", value, id)
        End Set
    End Property

    Public Property qid_bokcntrapdag_mail As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokcntrapdag_mail", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokcntrapdag_mail", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String column; the setter forwards the text unchanged, and this class does not check or
    ''' normalise it in any way.
    ''' </summary>
    Public Property qid_bokpatsavdoc As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokpatsavdoc", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_bokpatsavdoc", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The qid_bokrid properties from here on are Integer columns. Each value is passed through
    ''' exactly as assigned, and nothing in this class checks it against any other table.
    ''' </summary>
    Public Property qid_bokridhontex As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridhontex", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridhontex", value, id)
        End Set
    End Property

    Public Property qid_bokridrappel As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridrappel", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridrappel", value, id)
        End Set
    End Property

    Public Property qid_bokridseccpy As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridseccpy", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridseccpy", value, id)
        End Set
    End Property

    Public Property qid_bokridsecorg As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridsecorg", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridsecorg", value, id)
        End Set
    End Property

    Public Property qid_boktypsavdoc As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_boktypsavdoc", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_boktypsavdoc", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column, forwarded without any range check; qid_bilridbilren below is handled the
    ''' same way.
    ''' </summary>
    Public Property qid_bilridbilway As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bilridbilway", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bilridbilway", value, id)
        End Set
    End Property

    Public Property qid_bilridbilren As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bilridbilren", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bilridbilren", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This and qid_timerother are separate Integer columns with no shared default. Reading one
    ''' says nothing about the other.
    ''' </summary>
    Public Property qid_timerphone As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_timerphone", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_timerphone", value, id)
        End Set
    End Property

    Public Property qid_timerother As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_timerother", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_timerother", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String column. This and qid_bilrulhow are forwarded as plain text, and nothing here parses
    ''' the contents.
    ''' </summary>
    Public Property qid_bilrulsor As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_bilrulsor", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_bilrulsor", value, id)
        End Set
    End Property

    Public Property qid_bilrulhow As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_bilrulhow", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_bilrulhow", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column; qid_percntdoccpy after it is a separate column of the same type.
    ''' </summary>
    Public Property qid_percntdocorg As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_percntdocorg", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_percntdocorg", value, id)
        End Set
    End Property

    Public Property qid_percntdoccpy As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_percntdoccpy", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_percntdoccpy", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column following the same pattern as the other flags; note it sits apart from the
    ''' Integer-typed flags further down.
    ''' </summary>
    Public Property qid_isboot As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_isboot", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_isboot", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String column; the value is forwarded unchanged, as is the related qid_tumcom column below.
    ''' </summary>
    Public Property qid_tumbag As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_tumbag", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_tumbag", value, id)
        End Set
    End Property

    Public Property qid_tumcom As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_tumcom", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_tumcom", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. The qid_fac group below mixes Integer, Boolean and Decimal types, so the
    ''' declared type of each property decides what the setter sends.
    ''' </summary>
    Public Property qid_facridfam As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_facridfam", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_facridfam", value, id)
        End Set
    End Property

    Public Property qid_facbolkan As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_facbolkan", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_facbolkan", value, id)
        End Set
    End Property

    Public Property qid_facdodead As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_facdodead", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_facdodead", value, id)
        End Set
    End Property

    Public Property qid_facmargin As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_facmargin", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_facmargin", value, id)
        End Set
    End Property

    Public Property qid_facgoword As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_facgoword", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_facgoword", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column; qid_facmilies and qid_facfacnew further down are separate Integer columns
    ''' with nothing in this class relating them.
    ''' </summary>
    Public Property qid_facfacnum As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_facfacnum", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_facfacnum", value, id)
        End Set
    End Property

    Public Property qid_facmilies As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_facmilies", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_facmilies", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The Decimal columns from here to qid_facvalmin keep decimal precision through both
    ''' accessors. This class applies no rounding, percentage scaling or bounds to them.
    ''' </summary>
    Public Property qid_facpctkan As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "qid_facpctkan", id)
        End Get

        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "qid_facpctkan", value, id)
        End Set
    End Property

    Public Property qid_facbtwpro As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "qid_facbtwpro", id)
        End Get

        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "qid_facbtwpro", value, id)
        End Set
    End Property

    Public Property qid_facbtwkan As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "qid_facbtwkan", id)
        End Get

        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "qid_facbtwkan", value, id)
        End Set
    End Property

    Public Property qid_facvalmin As Decimal

        Get
            Return dcm.DataDcmGet(tableName, "qid_facvalmin", id)
        End Get

        Set(value As Decimal)
            dcm.DataDcmSet(tableName, "qid_facvalmin", value, id)
        End Set
    End Property

    Public Property qid_facfacnew As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_facfacnew", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_facfacnew", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String column. Leading zeros or spaces in the assigned text are kept as given, because no
    ''' numeric conversion happens here.
    ''' </summary>
    Public Property qid_dosnumfix As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_dosnumfix", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_dosnumfix", value, id)
        End Set
    End Property

    Public Property qid_facridvor As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_facridvor", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_facridvor", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Text counterpart to the Integer qid_city. The two are never synchronised by this class, and
    ''' the same holds for qid_rawcountry and qid_country.
    ''' </summary>
    Public Property qid_rawcity As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_rawcity", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_rawcity", value, id)
        End Set
    End Property

    Public Property qid_rawcountry As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_rawcountry", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_rawcountry", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Declared As Object like qid_date. No conversion happens in either direction, so the caller
    ''' receives and supplies the raw value the manager works with.
    ''' </summary>
    Public Property qid_daypalgen As Object

        Get
            Return dcm.DataDcmGet(tableName, "qid_daypalgen", id)
        End Get

        Set(value As Object)
            dcm.DataDcmSet(tableName, "qid_daypalgen", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column. This and qid_perbolcitlow below behave like the other flags: True or False
    ''' forwarded as assigned.
    ''' </summary>
    Public Property qid_wopbol35plus As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_wopbol35plus", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_wopbol35plus", value, id)
        End Set
    End Property

    Public Property qid_perbolcitlow As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_perbolcitlow", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_perbolcitlow", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column; this and qid_facridtes are independent of the earlier qid_facrid columns.
    ''' </summary>
    Public Property qid_facridqur As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_facridqur", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_facridqur", value, id)
        End Set
    End Property

    Public Property qid_facridtes As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_facridtes", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_facridtes", value, id)
        End Set
    End Property

    Public Property qid_gengod As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_gengod", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_gengod", value, id)
        End Set
    End Property

    Public Property qid_dosbolven As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_dosbolven", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_dosbolven", value, id)
        End Set
    End Property

    Public Property qid_lexbrowse As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_lexbrowse", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_lexbrowse", value, id)
        End Set
    End Property

    Public Property qid_forceoffice As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_forceoffice", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_forceoffice", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The three validate Boolean columns here are independent. qid_validatedeb further down is an
    ''' Integer, so it takes a number rather than True or False.
    ''' </summary>
    Public Property qid_validatedos As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_validatedos", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_validatedos", value, id)
        End Set
    End Property

    Public Property qid_validateclteg As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_validateclteg", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_validateclteg", value, id)
        End Set
    End Property

    Public Property qid_validatevaria As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_validatevaria", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_validatevaria", value, id)
        End Set
    End Property

    Public Property qid_nooptionval As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_nooptionval", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_nooptionval", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Nothing in this class applies its value as a limit; it is only stored and
    ''' read back.
    ''' </summary>
    Public Property qid_maxrow As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_maxrow", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_maxrow", value, id)
        End Set
    End Property

    Public Property qid_puzdosplusage As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_puzdosplusage", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_puzdosplusage", value, id)
        End Set
    End Property

    ''' <summary>
    ''' This and qid_bokridsemorg are Integer columns distinct from qid_bokridseccpy and
    ''' qid_bokridsecorg above, despite the similar names.
    ''' </summary>
    Public Property qid_bokridsemcpy As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridsemcpy", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridsemcpy", value, id)
        End Set
    End Property

    Public Property qid_bokridsemorg As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridsemorg", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridsemorg", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer-typed, unlike the Boolean validate columns above. Assigning True converts through
    ''' Visual Basic's Boolean-to-Integer rule, where True becomes -1 and not 1.
    ''' </summary>
    Public Property qid_validatedeb As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_validatedeb", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_validatedeb", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The folder-related columns down to qid_filenamecase are all Integer, except the two folder
    ''' root columns, which are Strings. Each is forwarded unchanged, and no path is checked or
    ''' created here.
    ''' </summary>
    Public Property qid_usecustomfolder As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_usecustomfolder", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_usecustomfolder", value, id)
        End Set
    End Property

    Public Property qid_generatefolders As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_generatefolders", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_generatefolders", value, id)
        End Set
    End Property

    Public Property qid_usernewmerger As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_usernewmerger", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_usernewmerger", value, id)
        End Set
    End Property

    Public Property qid_usefoldersarchive As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_usefoldersarchive", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_usefoldersarchive", value, id)
        End Set
    End Property

    Public Property qid_usepathunderscores As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_usepathunderscores", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_usepathunderscores", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String column. Any path text is passed through as is, with no trailing-separator or
    ''' existence check in this class; qid_folderarchiveroot works the same way.
    ''' </summary>
    Public Property qid_folderactiveroot As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_folderactiveroot", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_folderactiveroot", value, id)
        End Set
    End Property

    Public Property qid_folderarchiveroot As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_folderarchiveroot", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_folderarchiveroot", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column. Its numeric values are not interpreted anywhere in this class.
    ''' </summary>
    Public Property qid_filenamecase As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_filenamecase", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_filenamecase", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The four suffixed secadd columns are separate from the base qid_bokbolsecadd Boolean.
    ''' Setting the base flag does not change these, and setting these does not change it.
    ''' </summary>
    Public Property qid_bokbolsecadd_docorg As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolsecadd_docorg", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolsecadd_docorg", value, id)
        End Set
    End Property

    Public Property qid_bokbolsecadd_doccpy As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolsecadd_doccpy", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolsecadd_doccpy", value, id)
        End Set
    End Property

    Public Property qid_bokbolsecadd_mailorg As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolsecadd_mailorg", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolsecadd_mailorg", value, id)
        End Set
    End Property

    Public Property qid_bokbolsecadd_mailcpy As Boolean

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokbolsecadd_mailcpy", id)
        End Get

        Set(value As Boolean)
            dcm.DataDcmSet(tableName, "qid_bokbolsecadd_mailcpy", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column; qid_bokridhonmail and qid_bokridwebview below follow the same pass-through
    ''' pattern.
    ''' </summary>
    Public Property qid_bokridagenda As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridagenda", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridagenda", value, id)
        End Set
    End Property

    Public Property qid_bokridhonmail As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridhonmail", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridhonmail", value, id)
        End Set
    End Property

    Public Property qid_bokridwebview As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_bokridwebview", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_bokridwebview", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column; qid_partnerrelations, qid_terms and qid_status after it are handled the same
    ''' way, each an independent column.
    ''' </summary>
    Public Property qid_partner As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_partner", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_partner", value, id)
        End Set
    End Property

    Public Property qid_partnerrelations As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_partnerrelations", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_partnerrelations", value, id)
        End Set
    End Property

    Public Property qid_terms As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_terms", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_terms", value, id)
        End Set
    End Property

    Public Property qid_status As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_status", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_status", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column; this and qid_knowlex are plain numeric pass-throughs.
    ''' </summary>
    Public Property qid_facweb As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_facweb", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_facweb", value, id)
        End Set
    End Property

    Public Property qid_knowlex As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_knowlex", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_knowlex", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The qid_onedrive columns from here on mix types. The enable-style ones are Integer and the
    ''' identifiers and names are String. Match the declared type when assigning, because each
    ''' setter forwards exactly that type.
    ''' </summary>
    Public Property qid_onedrive As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive", value, id)
        End Set
    End Property

    Public Property qid_onedrive_sitepercase As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_sitepercase", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive_sitepercase", value, id)
        End Set
    End Property

    Public Property qid_onedrive_type As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_type", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive_type", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String identifier column; forwarded exactly as given, like the driveID, sysDriveID and
    ''' driveName columns below.
    ''' </summary>
    Public Property qid_onedrive_siteID As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_siteID", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_onedrive_siteID", value, id)
        End Set
    End Property

    Public Property qid_onedrive_adminuser As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_adminuser", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_onedrive_adminuser", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String column. The value moves through this class unchanged in both directions; no encoding
    ''' or decoding is applied here.
    ''' </summary>
    Public Property qid_onedrive_adminpwd As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_adminpwd", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_onedrive_adminpwd", value, id)
        End Set
    End Property

    Public Property qid_onedrive_dnsname As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_dnsname", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_onedrive_dnsname", value, id)
        End Set
    End Property

    Public Property qid_onedrive_driveID As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_driveID", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_onedrive_driveID", value, id)
        End Set
    End Property

    Public Property qid_onedrive_sysDriveID As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_sysDriveID", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_onedrive_sysDriveID", value, id)
        End Set
    End Property

    Public Property qid_onedrive_driveName As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_driveName", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_onedrive_driveName", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer column; qid_isWVFiles below is separate, so toggling one does not affect the other.
    ''' </summary>
    Public Property qid_isWVFolders As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_isWVFolders", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_isWVFolders", value, id)
        End Set
    End Property

    Public Property qid_isWVFiles As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_isWVFiles", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_isWVFiles", value, id)
        End Set
    End Property

    ''' <summary>
    ''' The Integer columns from here to qid_onedrive_MFAEnabled are independent. Nothing in this
    ''' class enforces any dependency between them.
    ''' </summary>
    Public Property qid_onedrive_CTEnabled As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_CTEnabled", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive_CTEnabled", value, id)
        End Set
    End Property

    Public Property qid_onedrive_SysEnabled As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_SysEnabled", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive_SysEnabled", value, id)
        End Set
    End Property

    Public Property qid_onedrive_proxy As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_proxy", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive_proxy", value, id)
        End Set
    End Property

    Public Property qid_onedrive_setpermissions As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_setpermissions", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive_setpermissions", value, id)
        End Set
    End Property

    Public Property qid_onedrive_connectorversion As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_connectorversion", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive_connectorversion", value, id)
        End Set
    End Property

    Public Property qid_onedrive_MFAEnabled As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_onedrive_MFAEnabled", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_onedrive_MFAEnabled", value, id)
        End Set
    End Property

    ''' <summary>
    ''' Integer-typed enable column. Like the other Integer flags, assigning a Boolean converts True
    ''' to -1.
    ''' </summary>
    Public Property qid_mollie_enabled As Integer

        Get
            Return dcm.DataDcmGet(tableName, "qid_mollie_enabled", id)
        End Get

        Set(value As Integer)
            dcm.DataDcmSet(tableName, "qid_mollie_enabled", value, id)
        End Set
    End Property

    ''' <summary>
    ''' String column; whatever text is assigned is passed to DataDcmSet as is, and the getter
    ''' returns the stored value without alteration in this class.
    ''' </summary>
    Public Property qid_mollie_apikey As String

        Get
            Return dcm.DataDcmGet(tableName, "qid_mollie_apikey", id)
        End Get

        Set(value As String)
            dcm.DataDcmSet(tableName, "qid_mollie_apikey", value, id)
        End Set
    End Property


End Class
