' Flattens a form's control tree into one Collection, depth-first, each parent before its
' children. The constructor resets the Shared m_controls, and each ControlWalker adds its
' container's children there, recursing into any child that has children. A new instance therefore
' replaces the list that every instance returns.
Imports System.Windows.Forms
Public Class clsControlsCollection
    Private Class ControlWalker
        Private mContainer As Object
        Public Sub New(ByVal Container As Control)
            If Container.HasChildren Then
                For Each cntrl As Control In Container.Controls
                    m_controls.Add(cntrl)
                    If cntrl.HasChildren Then
                        Dim oWalker As New ControlWalker(cntrl)
                    End If
                Next
            End If
        End Sub
    End Class

    Private Shared m_controls As Collection

    Public Sub New(ByVal myForm As Form)
        m_controls = New Collection
        Dim o As ControlWalker
        o = New ControlWalker(myForm)
    End Sub

    Public ReadOnly Property Controls() As Collection
        Get
            Return m_controls
        End Get
    End Property

End Class
