Imports System.Drawing

''' <summary>
''' Shared values for the audio-slot controls: valid slots run from 0 to 63, and 255 marks an
''' invalid slot or channel, which is shown as "None" or "- -". It also holds a grey button-cell
''' colour and tooltip delays.
''' </summary>
Module Constants
    Public INVALID_AUDIO_SLOT_TEXT As String = "None"
    Public INVALID_AUDIO_SLOT_DIGIT_TEXT As String = "- -"
    Public INVALID_AUDIO_SLOT_VALUE As Int32 = 255
    Public MIN_AUDIO_SLOT_VALUE As Int32 = 0
    Public MAX_AUDIO_SLOT_VALUE As Int32 = 63
    Public MATRIX_AUDIO_BASE_SLOT_VALUE As Int32 = 254
    Public INVALID_AUDIO_CHAN_VALUE As Int32 = 255
    Friend ReadOnly audioSlotSelectionButtonCellColor As Color = Color.FromArgb(255, &HAA, &HAA, &HAA)
    Friend ReadOnly toolTipInitialDelay As Int32 = 500
    Friend ReadOnly toolTipReshowDelay As Int32 = 500
    Friend ReadOnly toolTipAutoPopDelay As Int32 = 5000
End Module
