' Defines plain data containers for an address summary, its transactions, and each transaction's
' inputs and outputs, with no behaviour of their own. A RootObject holds summary totals and a list
' of Tx; each Tx holds lists of Input and Out, and each Input points to one PrevOut. Every
' property simply reads or writes its backing field without validation, so any value, including
' Nothing, passes through unchanged. Nothing enforces consistency between related fields, so
' callers must not assume counts or totals agree with the collections they describe.
Namespace BlockChain
''' <summary>
''' Describes the earlier output that an Input spends. Its members match Out one for one, but the
''' two are separate types and are not interchangeable without copying each field.
''' </summary>
Public Class PrevOut

    Private m_n As Integer
    Public Property n() As Integer
        Get
            Return m_n
        End Get
        Set(ByVal value As Integer)
            m_n = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as Object, so whatever was stored comes back untyped and callers must convert it
    ''' before doing arithmetic; a Nothing or non-numeric value only fails at that conversion.
    ''' </summary>
    Private m_value As Object
    Public Property value() As Object
        Get
            Return m_value
        End Get
        Set(ByVal value As Object)
            m_value = value
        End Set
    End Property

    Private m_addr As String
    Public Property addr() As String
        Get
            Return m_addr
        End Get
        Set(ByVal value As String)
            m_addr = value
        End Set
    End Property

    Private m_tx_index As Integer
    Public Property tx_index() As Integer
        Get
            Return m_tx_index
        End Get
        Set(ByVal value As Integer)
            m_tx_index = value
        End Set
    End Property

    Private m_type As Integer
    Public Property type() As Integer
        Get
            Return m_type
        End Get
        Set(ByVal value As Integer)
            m_type = value
        End Set
    End Property
End Class

''' <summary>
''' Wraps a single PrevOut reference, which stays Nothing until it is assigned, so code walking a
''' transaction's inputs must check it before reading its fields.
''' </summary>
Public Class Input
    Private m_prev_out As PrevOut
    Public Property prev_out() As PrevOut
        Get
            Return m_prev_out
        End Get
        Set(ByVal value As PrevOut)
            m_prev_out = value
        End Set
    End Property
End Class

''' <summary>
''' Describes one output of a Tx; n is kept as an ordinary field and is not derived from the item's
''' position in the out list.
''' </summary>
Public Class Out
    Private m_n As Integer
    Public Property n() As Integer
        Get
            Return m_n
        End Get
        Set(ByVal value As Integer)
            m_n = value
        End Set
    End Property

    ''' <summary>
    ''' Object-typed like PrevOut.value, so summing outputs needs an explicit conversion of each
    ''' item.
    ''' </summary>
    Private m_value As Object
    Public Property value() As Object
        Get
            Return m_value
        End Get
        Set(ByVal value As Object)
            m_value = value
        End Set
    End Property

    Private m_addr As String
    Public Property addr() As String
        Get
            Return m_addr
        End Get
        Set(ByVal value As String)
            m_addr = value
        End Set
    End Property

    Private m_tx_index As Integer
    Public Property tx_index() As Integer
        Get
            Return m_tx_index
        End Get
        Set(ByVal value As Integer)
            m_tx_index = value
        End Set
    End Property

    Private m_type As Integer
    Public Property type() As Integer
        Get
            Return m_type
        End Get
        Set(ByVal value As Integer)
            m_type = value
        End Set
    End Property
End Class

''' <summary>
''' Groups one transaction's metadata with its inputs and outputs; both lists start as Nothing and
''' are only populated when something assigns them.
''' </summary>
Public Class Tx

    ''' <summary>
    ''' Untyped, so its meaning and type depend entirely on whatever assigned it.
    ''' </summary>
    Private m_result As Object
    Public Property result() As Object
        Get
            Return m_result
        End Get
        Set(ByVal value As Object)
            m_result = value
        End Set
    End Property

    Private m_block_height As Integer
    Public Property block_height() As Integer
        Get
            Return m_block_height
        End Get
        Set(ByVal value As Integer)
            m_block_height = value
        End Set
    End Property

    Private m_time As Integer
    Public Property time() As Integer
        Get
            Return m_time
        End Get
        Set(ByVal value As Integer)
            m_time = value
        End Set
    End Property

    ''' <summary>
    ''' Not initialised by the class, so iterating it on a freshly created Tx throws unless a list
    ''' was assigned first.
    ''' </summary>
    Private m_inputs As List(Of Input)
    Public Property inputs() As List(Of Input)
        Get
            Return m_inputs
        End Get
        Set(ByVal value As List(Of Input))
            m_inputs = value
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of the out list; nothing updates it when outputs are added or removed,
    ''' so out.Count may differ from it.
    ''' </summary>
    Private m_vout_sz As Integer
    Public Property vout_sz() As Integer
        Get
            Return m_vout_sz
        End Get
        Set(ByVal value As Integer)
            m_vout_sz = value
        End Set
    End Property

    Private m_relayed_by As String
    Public Property relayed_by() As String
        Get
            Return m_relayed_by
        End Get
        Set(ByVal value As String)
            m_relayed_by = value
        End Set
    End Property

    Private m_hash As String
    Public Property hash() As String
        Get
            Return m_hash
        End Get
        Set(ByVal value As String)
            m_hash = value
        End Set
    End Property

    ''' <summary>
    ''' Likewise independent of inputs.Count and kept in step only by whatever fills the object.
    ''' </summary>
    Private m_vin_sz As Integer
    Public Property vin_sz() As Integer
        Get
            Return m_vin_sz
        End Get
        Set(ByVal value As Integer)
            m_vin_sz = value
        End Set
    End Property

    Private m_tx_index As Integer
    Public Property tx_index() As Integer
        Get
            Return m_tx_index
        End Get
        Set(ByVal value As Integer)
            m_tx_index = value
        End Set
    End Property

    Private m_ver As Integer
    Public Property ver() As Integer
        Get
            Return m_ver
        End Get
        Set(ByVal value As Integer)
            m_ver = value
        End Set
    End Property

    Private m_out As List(Of Out)
    Public Property out() As List(Of Out)
        Get
            Return m_out
        End Get
        Set(ByVal value As List(Of Out))
            m_out = value
        End Set
    End Property

    Private m_size As Integer
    Public Property size() As Integer
        Get
            Return m_size
        End Get
        Set(ByVal value As Integer)
            m_size = value
        End Set
    End Property
End Class

''' <summary>
''' Top-level record for one address, holding its totals next to its transaction list.
''' </summary>
Public Class RootObject
    Private m_hash160 As String
    Public Property hash160() As String
        Get
            Return m_hash160
        End Get
        Set(ByVal value As String)
            m_hash160 = value
        End Set
    End Property

    Private m_address As String
    Public Property address() As String
        Get
            Return m_address
        End Get
        Set(ByVal value As String)
            m_address = value
        End Set
    End Property

    Private m_n_tx As Integer
    Public Property n_tx() As Integer
        Get
            Return m_n_tx
        End Get
        Set(ByVal value As Integer)
            m_n_tx = value
        End Set
    End Property

    ''' <summary>
    ''' Totals use Long, unlike the Object-typed values on individual outputs, so comparing them
    ''' requires converting those values.
    ''' </summary>
    Private m_total_received As Long
    Public Property total_received() As Long
        Get
            Return m_total_received
        End Get
        Set(ByVal value As Long)
            m_total_received = value
        End Set
    End Property

    Private m_total_sent As Long
    Public Property total_sent() As Long
        Get
            Return m_total_sent
        End Get
        Set(ByVal value As Long)
            m_total_sent = value
        End Set
    End Property

    ''' <summary>
    ''' Held as its own field rather than computed; for received 500 and sent 200 it reads 300 only
    ''' if the assigning code stored 300.
    ''' </summary>
    Private m_final_balance As Long
    Public Property final_balance() As Long
        Get
            Return m_final_balance
        End Get
        Set(ByVal value As Long)
            m_final_balance = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until assigned, and n_tx is not tied to its Count, so a partial list can sit beside
    ''' a larger n_tx.
    ''' </summary>
    Private m_txs As List(Of Tx)
    Public Property txs() As List(Of Tx)
        Get
            Return m_txs
        End Get
        Set(ByVal value As List(Of Tx))
            m_txs = value
        End Set
    End Property
End Class
End Namespace
