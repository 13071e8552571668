' Delegate for handlers of CommissioningButtonClickEventArgs, declared in this namespace.
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace UI.Forms.Control
    Public Delegate Sub CommissioningButtonClickEventHandler(ByVal sender As Object, ByVal e As CommissioningButtonClickEventArgs)

End Namespace
