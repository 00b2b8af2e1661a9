' A container control that hosts one docked KatTree and passes settings through to it. AddressID
' and BackColor are handed to the tree, and InterfaceDB is stored in dbLogic and clears the tree
' when set to Nothing. The tree's two category events are re-raised under the same names, so hosts
' can subscribe on KatView.
Imports System.Windows.Forms
Imports Qualevia.AldeTra.AdressManager.Common

Public Class KatView
    Inherits System.Windows.Forms.Control

    Public Event DeletedCategory(ByVal HauptKat As String, ByVal UnterKat As String)
    Public Event SavedNewCategory(ByVal HauptKat As String, ByVal UnterKat As String)

    ''' <summary>
    ''' WithEvents is needed for the Handles clauses below that forward the tree's events.
    ''' </summary>
    Private WithEvents _KatTree As KatTree
    Public Property InterfaceDB() As IDatabase
        Get
            Return dbLogic.InterfaceDB
        End Get
        Set(ByVal value As IDatabase)
            dbLogic.InterfaceDB = value
            ' Setting Nothing clears the displayed nodes but leaves the tree's stored AddressID as
            ' it is.
            If value Is Nothing Then
                KatTree.Nodes.Clear()
            End If
        End Set
    End Property

    Public Property AddressID() As Integer
        Get
            Return KatTree.AddressID
        End Get
        Set(ByVal value As Integer)
            KatTree.AddressID = value
        End Set
    End Property

    Public ReadOnly Property KatTree() As KatTree
        Get
            Return _KatTree
        End Get
    End Property

    Public Sub New()
        _KatTree = New KatTree()
        KatTree.Dock = DockStyle.Fill
        Controls.Add(KatTree)
    End Sub

    Public Overrides Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
            ' Also applied to the tree, because the tree fills the whole surface and would
            ' otherwise hide the new color.
            KatTree.BackColor = value
        End Set
    End Property

    Private Sub _KatTree_SavedNewCategory(ByVal HauptKat As String, ByVal UnterKat As String) Handles _KatTree.SavedNewCategory
        RaiseEvent SavedNewCategory(HauptKat, UnterKat)
    End Sub

    Private Sub _KatTree_DeletedCategory(ByVal HauptKat As String, ByVal UnterKat As String) Handles _KatTree.DeletedCategory
        RaiseEvent DeletedCategory(HauptKat, UnterKat)
    End Sub
End Class
