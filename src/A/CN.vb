' Holds a width and a height as two integer fields.
Namespace A

Friend Structure CN

    Friend Width As Integer

    Friend Height As Integer

End Structure

End Namespace
