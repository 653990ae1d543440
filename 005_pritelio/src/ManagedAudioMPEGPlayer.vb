Imports atscommon
Imports atscomm
Imports System.Threading

Public Class ManagedAudioMPEGPlayer

	Private Const QUEUESIZEBASE As Integer = 16
	Private audioplayer As atscommon.AudioMPEGPlayer
	Private audiosubtype As Short
	Private audiosamplesize As Integer
	Private audiostatus As Boolean
	Private leftvolumelevel As Integer
	Private rightvolumelevel As Integer

	Private playthread As Thread
	Private playqueue As Queue(Of MediaSample)
	Private playhandle As New ManualResetEvent(False)
	Private exithandle As New ManualResetEvent(False)
	''' <summary>
	''' Used as a lock: it starts signalled, and each WaitOne must be matched by a Set on every
	''' path.
	''' </summary>
	Private queuehandle As New AutoResetEvent(True)
	Private threadrunning As Boolean

	' decryption mode
	Private decryptor As MainCrypt
	Private keyhandle As New AutoResetEvent(True)
	Private usedqueuesize As Integer

	Public Sub New(ByVal source As STREAMSOURCE)

		' ***************************************************************
		' *** Class Initializer ***
		' ***************************************************************

		audioplayer = New AudioMPEGPlayer

		' initialize sample queue
		usedqueuesize = QUEUESIZEBASE * 2
		' Network sources get 80 slots instead of 32; when the queue is full, new samples are
		' dropped.
		If (source = STREAMSOURCE.NETWORK) Then
			usedqueuesize = QUEUESIZEBASE * 5
		End If
		playqueue = New Queue(Of MediaSample)(usedqueuesize)

	End Sub

	Public Sub Dispose()

		' ***************************************************************
		' *** Class Destructor ***
		' ***************************************************************

		' shutdown playthread
		If (threadrunning = True) Then
			exithandle.Set()
			playthread.Join()
			threadrunning = False
		End If

		audioplayer.Dispose()
		If (decryptor IsNot Nothing) Then decryptor.Close()

	End Sub

	Public Sub SetKeys(ByVal key128() As Byte, ByVal key192() As Byte, ByVal key256() As Byte)

		' wait on key reset event
		keyhandle.WaitOne()

		' remove last decryptor
		If (decryptor IsNot Nothing) Then decryptor.Close()

		' create new decryptor
		decryptor = Nothing
		' Empty key128 leaves no decryptor.
		If (key128.Length > 0) Then
			decryptor = New MainCrypt(key128, key192, key256)
		End If

		' set key reset event
		keyhandle.Set()

	End Sub

	Public Sub RenderAudioSample(ByVal sample As MediaSample)

		' ***************************************************************
		' *** Render MPEG Audio Sample ***
		' ***************************************************************

		' start playthread
		If (threadrunning = False) Then

			' reset events
			playhandle.Reset()
			exithandle.Reset()

			' create playthread
			playthread = New Thread(AddressOf playthreadwork)
			playthread.Start()
			threadrunning = True

		End If

		' wait for queue handle
		queuehandle.WaitOne()

		' check if queue is full
		If (playqueue.Count = usedqueuesize) Then

			' set queue handle
			queuehandle.Set()

			' buffer full, discard sample
			Exit Sub

		End If

		' add sample to queue
		playqueue.Enqueue(sample)

		' set the play event
		playhandle.Set()

		' set queue handle
		queuehandle.Set()

	End Sub

	Public Sub SetVolume(ByVal leftlevel As Integer, ByVal rightlevel As Integer)

		' ***************************************************************
		' *** Set Volume ***
		' ***************************************************************

		leftvolumelevel = leftlevel
		rightvolumelevel = rightlevel

		' The level is stored either way and applied when the decoder is next opened.
		If (audiostatus = True) Then
			audioplayer.SetVolume(leftvolumelevel, rightvolumelevel)
		End If

	End Sub

	Public Sub Close()

		' ***************************************************************
		' *** Close Decoder ***
		' ***************************************************************

		' shutdown playthread
		If (threadrunning = True) Then
			exithandle.Set()
			' Join before clearing the queue and closing, so the play thread is not rendering into
			' a closed decoder.
			playthread.Join()
			threadrunning = False
		End If

		' enter queue handle
		queuehandle.WaitOne()

		' cleanup queue
		playqueue.Clear()

		' reset playhandle
		playhandle.Reset()

		' set queue handle
		queuehandle.Set()

		' close
		closecore()

	End Sub

	Public Sub Reset()

		' ***************************************************************
		' *** Reset MPEG Audio Decoder ***
		' ***************************************************************

		' enter queue handle
		queuehandle.WaitOne()

		' clear sample queue
		playqueue.Clear()

		' reset playhandle
		playhandle.Reset()

		' set queue handle
		queuehandle.Set()

		If (audiostatus = True) Then
			audioplayer.Reset()
		End If

	End Sub

	Private Sub playthreadwork()

		' ***************************************************************
		' *** Audio Play Thread ***
		' ***************************************************************

		Dim handlearray(1) As ManualResetEvent
		Dim playsample As MediaSample

		' setup handle array
		handlearray(0) = exithandle
		' WaitAny returns the lowest signalled index, so exit wins over queued samples.
		handlearray(1) = playhandle

		' start queue processing
		Do While (True)

			' wait for exit or play event
			If (WaitHandle.WaitAny(handlearray) = 0) Then Exit Do

			' enter queue handle
			queuehandle.WaitOne()

			' get next sample
			If (playqueue.Count > 0) Then

				' dequeue next sample
				playsample = playqueue.Dequeue()

				' reset playhandle if playqueue is empty
				If (playqueue.Count = 0) Then
					' The play event is cleared only while the queue lock is held and the queue is
					' empty, so WaitAny blocks instead of spinning, and RenderAudioSample's Set is
					' not lost.
					playhandle.Reset()
				End If

			Else

				' no sample in playqueue
				playsample = Nothing

			End If

			' leave queue handle
			queuehandle.Set()

			' render media sample
			If (playsample IsNot Nothing) Then
				renderaudiosamplecore(playsample)
			End If

		Loop

	End Sub

	Private Sub renderaudiosamplecore(ByVal sample As MediaSample)

		Dim reconfigure As Boolean

		' decrypt sample data
		If (sample.encryptionstatus > 0) Then

			' wait on key set event
			keyhandle.WaitOne()

			' check for decryptor
			If (decryptor Is Nothing) Then
				' With no keys set, encrypted samples are dropped, and the key event is released
				' so SetKeys can still run.
				keyhandle.Set()
				Exit Sub
			End If

			' decrypt data
			Dim rentbuffer() As Byte = decryptor.DecryptSampleData(sample.samplebuffer, sample.encryptsize, sample.datasize)
			' The key event is released before the result is checked, so SetKeys is never left
			' blocked.
			keyhandle.Set()
			If (rentbuffer Is Nothing) Then Exit Sub

			' update sample
			sample.encryptionstatus = 0
			sample.samplebuffer = rentbuffer
			' From here on encryptsize holds the plaintext length, so the size check and the
			' 28-byte offset apply to decrypted data.
			sample.encryptsize = sample.datasize

		End If

		' check media subtype
		If (sample.mediasubtype <> audiosubtype) Then
			reconfigure = True
		End If

		' check media samplesize
		If (sample.encryptsize <> audiosamplesize) Then
			' Subtypes 20 to 38 have a variable sample size, so a size change alone does not
			' reopen the decoder for them; this matches the 20 To 38 case in opencore, which opens
			' with size 0.
			If (sample.mediasubtype < 20 OrElse sample.mediasubtype > 38) Then

				' fixed samplesize
				reconfigure = True

			End If
		End If

		' reconfigure playback
		If (reconfigure = True) Then

			' close MPEG audio decoder
			closecore()

			' set media subtype
			audiosubtype = sample.mediasubtype

			' set audio samplesize
			audiosamplesize = sample.encryptsize

			' open MPEG audio decoder
			opencore()

			' setup render volume
			If (audiostatus = True) Then
				audioplayer.SetVolume(leftvolumelevel, rightvolumelevel)
			Else
				' open failed: clear state so the next sample tries to open again
				audiosubtype = 0
				audiosamplesize = 0
			End If

		End If

		' skip rendering while the decoder is not open
		If (audiostatus = False) Then Exit Sub

		' render audio data
		audioplayer.RenderMPEGAudioSample(sample.samplebuffer, sample.encryptsize - 28, 28, sample.absolutetimestamp)

	End Sub

	Private Sub opencore()

		Dim mpeglayer As Integer
		Dim audiosize As Integer
		Dim audiovalue As Integer

		' get mpeglayer
		Select Case audiosubtype
			Case 10, 1
				mpeglayer = 495
			Case 13, 4
				mpeglayer = 496
			Case 11, 2
				mpeglayer = 751
			Case 12, 3
				mpeglayer = 1007
			Case 20 To 38
				mpeglayer = 255
			Case 40
				mpeglayer = 10005
			Case Else
				' An unknown subtype leaves audiostatus False, so volume and reset calls are
				' skipped.
				Exit Sub
		End Select

		' get audiosize
		If (mpeglayer = 255) Then
			audiosize = 0
		Else
			' Each sample carries a 28-byte header ahead of the audio data, so a 1052-byte sample
			' gives a 1024-byte frame size.
			audiosize = audiosamplesize - 28
		End If

		' open audio player
		audiovalue = audioplayer.Open(mpeglayer, audiosubtype, audiosize, 0)

		' get status
		audiostatus = (audiovalue = 0)

	End Sub

	Private Sub closecore()

		' ***************************************************************
		' *** Close MPEG Audio Decoder ***
		' ***************************************************************

		' close audio decoder
		audioplayer.Close()

		' reset memory
		audiosubtype = 0
		audiosamplesize = 0
		' Zeroed state makes the next sample with a nonzero subtype reopen the decoder.
		audiostatus = False

	End Sub

End Class
