' Three button actions: On is 0, Off is 1, Test is 2.
Namespace UI.Forms.Control
    Public Enum CommissioningButtonAction

        [On] = 0

        [Off] = 1

        Test = 2
    End Enum
End Namespace
