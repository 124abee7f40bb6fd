''' <summary>
''' Declares an empty class with no fields, methods or other members.
''' </summary>
Class Shape

End Class
