' Declares an empty class with no members in the DesignerForms namespace.
Namespace DesignerForms
Friend Class DesignedForm

End Class
End Namespace
