' Stand-in for the Astro-Physics mount's ASCOM driver (AstroPhysicsV2.Telescope): a plain simulated
' mount with only the members the two programs call. A slew moves RA and Dec toward the target at a
' fixed rate, and each call writes one line to standard output, so a run shows what the mount was told.
Namespace AstroPhysicsV2

    Public Class Telescope

        Const DegreesPerSecond As Double = 4

        Private _Connected As Boolean
        Private _Tracking As Boolean = True
        Private _RA As Double, _Dec As Double
        Private _TargetRA As Double, _TargetDec As Double
        ''' <summary>Time since the position was last advanced; Nothing while the mount is not slewing.</summary>
        Private _SlewClock As Stopwatch

        Public Property Connected As Boolean
            Get
                Console.WriteLine("Connected")
                Return _Connected
            End Get
            Set(value As Boolean)
                Console.WriteLine("Connected " & value)
                _Connected = value
            End Set
        End Property

        Public Function CommandString(command As String, Optional raw As Boolean = False) As String
            Console.WriteLine("CommandString " & command)
            If command = "V" Then Return "Simulator"
            Return ""
        End Function

        Public Property Tracking As Boolean
            Get
                Console.WriteLine("Tracking")
                Return _Tracking
            End Get
            Set(value As Boolean)
                Console.WriteLine("Tracking " & value)
                _Tracking = value
            End Set
        End Property

        Public Sub Park()
            Console.WriteLine("Park")
            _Tracking = False
        End Sub

        Public Sub SetupDialog()
            Console.WriteLine("SetupDialog")
            MsgBox("Simulated mount: there are no driver settings.", MsgBoxStyle.Information, "Driver Settings")
        End Sub

        ''' <summary>Hours.</summary>
        Public ReadOnly Property RightAscension As Double
            Get
                Console.WriteLine("RightAscension")
                Advance()
                Return _RA
            End Get
        End Property

        ''' <summary>Degrees.</summary>
        Public ReadOnly Property Declination As Double
            Get
                Console.WriteLine("Declination")
                Advance()
                Return _Dec
            End Get
        End Property

        Public Sub SlewToCoordinatesAsync(ra As Double, dec As Double)
            Console.WriteLine("SlewToCoordinatesAsync " & ra & " " & dec)
            Advance()
            _TargetRA = ra
            _TargetDec = dec
            _SlewClock = Stopwatch.StartNew
        End Sub

        Public ReadOnly Property Slewing As Boolean
            Get
                Console.WriteLine("Slewing")
                Advance()
                Return _SlewClock IsNot Nothing
            End Get
        End Property

        Public Sub AbortSlew()
            Console.WriteLine("AbortSlew")
            Advance()
            _SlewClock = Nothing
        End Sub

        ''' <summary>Moves each axis toward its target by the distance covered since the last call.</summary>
        Private Sub Advance()
            If _SlewClock Is Nothing Then Return
            Dim dStep As Double = DegreesPerSecond * _SlewClock.Elapsed.TotalSeconds
            _SlewClock.Restart()
            _RA = Toward(_RA, _TargetRA, dStep / 15)
            _Dec = Toward(_Dec, _TargetDec, dStep)
            If _RA = _TargetRA AndAlso _Dec = _TargetDec Then _SlewClock = Nothing
        End Sub

        Private Shared Function Toward(dFrom As Double, dTo As Double, dStep As Double) As Double
            If Math.Abs(dTo - dFrom) <= dStep Then Return dTo
            Return dFrom + Math.Sign(dTo - dFrom) * dStep
        End Function

    End Class

End Namespace
