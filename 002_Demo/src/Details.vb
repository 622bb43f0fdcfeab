' Wraps one order detail row from the order service in read-only properties, copying each value
' once in the constructor so that a grid can bind to them by property name. The total is kept as a
' formatted currency string, not a number.
Imports Demo.OrderService
Imports System.Web.Services.Protocols

#Region "Details class"
Friend Class Details

#Region "Details Class Members"
    Dim m_OrderNum As Integer
    Dim m_OrderDate As Date
    Dim m_ShipDate As Date
    Dim m_TotalDollars As String
    Dim m_SalesRep As String
    Dim m_OrderStatus As String
#End Region

#Region "Details Class Properties"
    Public ReadOnly Property OrderNum() As Integer
        Get
            Return m_OrderNum
        End Get
    End Property

    Public ReadOnly Property SalesRep() As String
        Get
            Return m_SalesRep
        End Get
    End Property

    Public ReadOnly Property OrderDate() As Date
        Get
            Return m_OrderDate
        End Get
    End Property

    Public ReadOnly Property ShipDate() As Date
        Get
            Return m_ShipDate
        End Get
    End Property

    Public ReadOnly Property TotalDollars() As String
        Get
            Return m_TotalDollars
        End Get
    End Property

    Public ReadOnly Property OrderStatus() As String
        Get
            Return m_OrderStatus
        End Get
    End Property

#End Region
    Sub New(ByVal detail As OrderService.OrderDetailsRow)
        m_OrderNum = detail.OrderNum
        m_OrderDate = detail.OrderDate
        ' A row with no ship date leaves m_ShipDate at the default Date value, midnight on 1
        ' January of year 1.
        If detail.ShipDate.HasValue Then
            m_ShipDate = detail.ShipDate
        End If
        ' FormatCurrency follows the current culture, so 12.5 becomes "$12.50" under en-US and
        ' then sorts as text.
        m_TotalDollars = FormatCurrency(detail.TotalDollars)
        m_SalesRep = detail.SalesRep
        m_OrderStatus = detail.OrderStatus
    End Sub

End Class

#End Region
