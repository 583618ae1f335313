' Base Solsys: tickets de vente (lecture) et retours web (écriture); tables décrites dans Schema.sql
Partial Public Class RetourWebDataContext
    Inherits DataContext

    ''' <summary>
    ''' One mapping, read from the entity classes' attributes, shared by every context instance.
    ''' </summary>
    Private Shared mappingSource As MappingSource = New AttributeMappingSource

    Public Sub New(ByVal connection As String)
        ' The connection string is passed to DataContext together with the shared mapping.
        MyBase.New(connection, mappingSource)
    End Sub

    ''' <summary>
    ''' Each table property returns a query source. Nothing is read from the database until a query
    ''' on it is enumerated.
    ''' </summary>
    Public ReadOnly Property Tickets() As Table(Of Ticket)
        Get
            Return Me.GetTable(Of Ticket)()
        End Get
    End Property

    Public ReadOnly Property MS_RetourWebs() As Table(Of MS_RetourWeb)
        Get
            Return Me.GetTable(Of MS_RetourWeb)()
        End Get
    End Property

    Public ReadOnly Property MS_RetourWebDetails() As Table(Of MS_RetourWebDetail)
        Get
            Return Me.GetTable(Of MS_RetourWebDetail)()
        End Get
    End Property
End Class

<Table(Name:="dbo.Ticket")> _
Partial Public Class Ticket

    ''' <summary>
    ''' The ticket's lines are the TicketLigne rows whose idTicket equals this id. The set has no
    ''' attach callbacks, so adding a line here sets nothing on the line.
    ''' </summary>
    Private _TicketLignes As New EntitySet(Of TicketLigne)

    <Column(DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property id As Integer

    <Association(Name:="Ticket_TicketLigne", Storage:="_TicketLignes", ThisKey:="id", OtherKey:="idTicket")> _
    Public Property TicketLignes() As EntitySet(Of TicketLigne)
        Get
            Return _TicketLignes
        End Get
        Set(ByVal value As EntitySet(Of TicketLigne))
            ' Assign copies the contents of value into the existing set, so the set the mapping
            ' uses as storage stays the same object.
            _TicketLignes.Assign(value)
        End Set
    End Property
End Class

<Table(Name:="dbo.TicketLigne")> _
Partial Public Class TicketLigne

    <Column(DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property id As Integer

    <Column(DbType:="Int NOT NULL")> _
    Public Property idTicket As Integer

    <Column(DbType:="BigInt NOT NULL")> _
    Public Property idArticle As Long

    <Column(DbType:="Int NOT NULL")> _
    Public Property quantite As Integer

    ' Montant de la ligne (prix unitaire x quantité); NULL pour une ligne sans prix
    <Column(DbType:="Decimal(18,2)")> _
    Public Property pVente As Decimal?
End Class

<Table(Name:="dbo.MS_RetourWeb")> _
Partial Public Class MS_RetourWeb

    ''' <summary>
    ''' The details of this return, joined on their idRetour equal to this id.
    ''' </summary>
    Private _MS_RetourWebDetails As EntitySet(Of MS_RetourWebDetail)

    Public Sub New()
        ' The callbacks keep each detail's MS_RetourWeb in step as it is added to or removed from
        ' this set.
        _MS_RetourWebDetails = New EntitySet(Of MS_RetourWebDetail)(AddressOf attach_MS_RetourWebDetails, AddressOf detach_MS_RetourWebDetails)
    End Sub

    ''' <summary>
    ''' The id is filled in by the database on insert and copied back into the object then. Until
    ''' that it is 0.
    ''' </summary>
    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)> _
    Public Property id As Integer

    ''' <summary>
    ''' The client code is limited to 14 characters and the column is NOT NULL.
    ''' </summary>
    <Column(DbType:="NVarChar(14) NOT NULL", CanBeNull:=False)> _
    Public Property CodeClient As String

    <Column(DbType:="DateTime NOT NULL")> _
    Public Property DateRetour As DateTime

    <Column(DbType:="Int NOT NULL")> _
    Public Property idTicket As Integer

    ''' <summary>
    ''' The package reference is limited to 30 characters and the column is NOT NULL.
    ''' </summary>
    <Column(DbType:="NVarChar(30) NOT NULL", CanBeNull:=False)> _
    Public Property RefColis As String

    ''' <summary>
    ''' The total is stored with two decimals.
    ''' </summary>
    <Column(DbType:="Decimal(18,2) NOT NULL")> _
    Public Property total As Decimal

    <Association(Name:="MS_RetourWeb_MS_RetourWebDetail", Storage:="_MS_RetourWebDetails", ThisKey:="id", OtherKey:="idRetour")> _
    Public Property MS_RetourWebDetails() As EntitySet(Of MS_RetourWebDetail)
        Get
            Return _MS_RetourWebDetails
        End Get
        Set(ByVal value As EntitySet(Of MS_RetourWebDetail))
            _MS_RetourWebDetails.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Called by the set on Add, so a detail added to the set points back to this return.
    ''' </summary>
    Private Sub attach_MS_RetourWebDetails(ByVal entity As MS_RetourWebDetail)
        entity.MS_RetourWeb = Me
    End Sub

    ''' <summary>
    ''' Called by the set on Remove, so a removed detail no longer points to this return.
    ''' </summary>
    Private Sub detach_MS_RetourWebDetails(ByVal entity As MS_RetourWebDetail)
        entity.MS_RetourWeb = Nothing
    End Sub
End Class

<Table(Name:="dbo.MS_RetourWebDetail")> _
Partial Public Class MS_RetourWebDetail

    ''' <summary>
    ''' The parent return starts with no assigned value, so HasLoadedOrAssignedValue is False until
    ''' it is loaded or first set.
    ''' </summary>
    Private _MS_RetourWeb As EntityRef(Of MS_RetourWeb)

    <Column(DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)> _
    Public Property id As Integer

    <Column(DbType:="Int NOT NULL")> _
    Public Property idRetour As Integer

    <Column(DbType:="BigInt NOT NULL")> _
    Public Property idArt As Long

    <Column(DbType:="Int NOT NULL")> _
    Public Property qtt As Integer

    ' Prix unitaire
    <Column(DbType:="Decimal(18,2) NOT NULL")> _
    Public Property montant As Decimal

    ' Rattacher une ligne à un retour l'ajoute aussi à MS_RetourWebDetails du retour
    <Association(Name:="MS_RetourWeb_MS_RetourWebDetail", Storage:="_MS_RetourWeb", ThisKey:="idRetour", OtherKey:="id", IsForeignKey:=True)> _
    Public Property MS_RetourWeb() As MS_RetourWeb
        Get
            Return _MS_RetourWeb.Entity
        End Get
        Set(ByVal value As MS_RetourWeb)
            Dim previousValue As MS_RetourWeb = _MS_RetourWeb.Entity
            ' Runs when the parent changes. It also runs on the first assignment, even of an equal
            ' value, because no value has been assigned yet.
            If Not Object.Equals(previousValue, value) OrElse Not _MS_RetourWeb.HasLoadedOrAssignedValue Then
                If previousValue IsNot Nothing Then
                    ' The entity is cleared before the removal. The detach callback then sets
                    ' MS_RetourWeb to Nothing again, and that nested set finds no change and
                    ' stops.
                    _MS_RetourWeb.Entity = Nothing
                    previousValue.MS_RetourWebDetails.Remove(Me)
                End If
                ' The new parent is stored before Add. The attach callback's nested set of the
                ' same value then finds it already assigned and does nothing.
                _MS_RetourWeb.Entity = value
                If value IsNot Nothing Then
                    value.MS_RetourWebDetails.Add(Me)
                    ' The parent's key is copied into the detail. For a parent not yet inserted,
                    ' this copies 0.
                    idRetour = value.id
                End If
            End If
        End Set
    End Property
End Class
