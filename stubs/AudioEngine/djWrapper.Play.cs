// Stands in for the native audio engine's playback and its output device. There is no sound device
// here: the one output is silent, and playback is a position moved by the clock (Stopwatch) from
// where it started; a timer ends it at the end of the sound or range with UM_SOUNDDONE.
using System;
using System.Diagnostics;
using System.Threading;
using Adj.Mms;
using AudioSoundEditor;

namespace JalteBex
{
    internal partial class djWrapper
    {
        internal partial class Editor
        {
            public bool bOutputs, bPlaying, bPaused, bRewind;
            public long nPosMs, nEndMs = long.MaxValue; // position when the clock last started; where playback ends
            public readonly Stopwatch clock = new Stopwatch();
            public Timer timer;
            public int nPlayId;                     // the play whose end the timer waits for
            public short nOutput;

            public long Position { get { return Math.Min(nEndMs, nPosMs + clock.ElapsedMilliseconds); } }
        }

        // playback / position
        public short EditorPlaySound(short nEditor)
        {
            Editor e = Ed(nEditor);
            return e != null && e.sound != null && e.nPosMs >= e.sound.DurationMs ? Play(nEditor, 0, -1) : Play(nEditor, -1, -1);
        }
        public short EditorPlaySoundFromTo(short nEditor, int nFromPosition, int nToPosition) => Play(nEditor, nFromPosition, nToPosition);
        public short EditorPauseSound(short nEditor)
        {
            Editor e = Playing(nEditor, true);
            if (e == null)
                return s_nLastError;
            lock (e)
            {
                long nEnd = e.nEndMs;
                Halt(e, e.Position);
                e.nEndMs = nEnd;
                e.bPaused = true;
            }
            Post(e, DjMessages.UM_SOUNDPAUSED, 0, 0);
            return 0;
        }
        public short EditorResumeSound(short nEditor)
        {
            Editor e = Playing(nEditor, false);
            if (e == null)
                return s_nLastError;
            return Play(nEditor, (int)e.nPosMs, (int)e.nEndMs);
        }
        public short EditorStopSound(short nEditor)
        {
            short nError;
            if (Loaded(nEditor, out nError) == null)
                return nError;
            Editor e = Ed(nEditor);
            bool bWasPlaying = e.bPlaying || e.bPaused;
            lock (e)
                Halt(e, 0);
            if (bWasPlaying)
                Post(e, DjMessages.UM_SOUNDSTOP, 0, 0);
            return 0;
        }
        /// <summary>
        /// Moves the position to nOffset in ms, samples or percent of the sound; playback goes on from there.
        /// </summary>
        public short EditorSeekSound(short nEditor, int nOffset, short nScaleUnits)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            if (s == null)
                return nError;
            long nMs = nScaleUnits == (short)enumScaleUnits.SCALE_SAMPLES ? (long)nOffset * 1000 / s.nFrequency
                     : nScaleUnits == (short)enumScaleUnits.SCALE_PERCENTAGE ? (long)s.DurationMs * nOffset / 100 : nOffset;
            Editor e = Ed(nEditor);
            if (nMs < 0 || nMs > s.DurationMs || nMs > e.nEndMs && e.bPlaying)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            if (e.bPlaying)
                return Play(nEditor, (int)nMs, (int)e.nEndMs, false);
            e.nPosMs = nMs;
            return 0;
        }
        public long GetCurrentPos(short nPlayerId)
        {
            short nError;
            return Loaded(nPlayerId, out nError) == null ? nError : Ed(nPlayerId).Position;
        }
        public void SetRewindOnEOF(short nPlayerId, bool bRewind)
        {
            if (Ed(nPlayerId) != null)
                Ed(nPlayerId).bRewind = bRewind;
        }

        /// <summary>
        /// Starts playing from nFromMs (-1: the current position) to nToMs (-1: the end of the sound).
        /// </summary>
        short Play(short nEditor, int nFromMs, int nToMs, bool bNotify = true)
        {
            short nError;
            Sound s = Loaded(nEditor, out nError);
            if (s == null)
                return nError;
            Editor e = Ed(nEditor);
            if (!e.bOutputs)
                return Fail(enumErrorCodes.ERR_FEATURE_NOT_AVAILABLE);
            long nFrom = nFromMs < 0 ? e.nPosMs : nFromMs, nTo = nToMs < 0 ? s.DurationMs : nToMs;
            if (nTo > s.DurationMs || nFrom >= nTo)
                return Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
            lock (e)
            {
                Halt(e, nFrom);
                e.nEndMs = nTo;
                e.bPlaying = true;
                int nId = ++e.nPlayId;
                e.timer = new Timer(state => Done(e, nId), null, nTo - nFrom, Timeout.Infinite);
                e.clock.Restart();
            }
            if (bNotify)
                Post(e, DjMessages.UM_SOUNDPLAYING, 0, 0);
            return 0;
        }

        /// <summary>
        /// The end of a play, unless it was paused, stopped or played again meanwhile.
        /// </summary>
        static void Done(Editor e, int nId)
        {
            lock (e)
            {
                if (nId != e.nPlayId || !e.bPlaying)
                    return;
                Halt(e, e.bRewind ? 0 : e.nEndMs);
            }
            Post(e, DjMessages.UM_SOUNDDONE, 0, 0);
        }

        static void Halt(Editor e, long nPosMs)
        {
            e.timer?.Dispose();
            e.timer = null;
            e.clock.Reset();
            e.bPlaying = e.bPaused = false;
            e.nPosMs = nPosMs;
            e.nEndMs = long.MaxValue;
        }

        /// <summary>
        /// The editor if it is playing (bPlaying) or paused (!bPlaying), else null with the error set.
        /// </summary>
        static Editor Playing(short nEditor, bool bPlaying)
        {
            short nError;
            if (Loaded(nEditor, out nError) == null)
                return null;
            Editor e = Ed(nEditor);
            if (bPlaying ? !e.bPlaying : !e.bPaused)
            {
                Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
                return null;
            }
            return e;
        }

        // output devices: one silent output
        public int GetOutputsCount() => s_bOutputs ? 1 : 0;
        public uint GetOutputDescDotNet(short nOutputIndex, char[] pDevice, int nBufferLength)
        {
            return unchecked((uint)(nOutputIndex == 0 && s_bOutputs ? Text("Silent output (no sound device)", pDevice, nBufferLength) : Fail(enumErrorCodes.ERR_INVALID_PARAMETER)));
        }
        public short GetOutputDevice(short nPlayerId) => Ed(nPlayerId) == null ? Fail(enumErrorCodes.ERR_NOT_INITIALIZED) : Ed(nPlayerId).nOutput;
        public short ChangeOutputDevice(short nPlayerId, short nOutputIndex)
        {
            if (Ed(nPlayerId) == null)
                return Fail(enumErrorCodes.ERR_NOT_INITIALIZED);
            return nOutputIndex < 0 || nOutputIndex >= GetOutputsCount() ? Fail(enumErrorCodes.ERR_INVALID_PARAMETER) : (Ed(nPlayerId).nOutput = nOutputIndex);
        }
        public short EnableOutputDevice(short nOutputIndex, bool bEnable) => nOutputIndex == 0 && s_bOutputs ? (short)0 : Fail(enumErrorCodes.ERR_INVALID_PARAMETER);
        public short GetDirectSoundVersion(short nPlayerId) => NA;
    }
}
