Namespace Controls
End Namespace
