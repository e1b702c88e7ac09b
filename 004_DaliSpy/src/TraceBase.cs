using System;
using DaliSpyDB;

namespace DaliSpy
{
  /// <summary>
  /// One trace line of a given trace type. Prime takes the line's fields; ToString shows it and
  /// Save stores it when the type's bit is set in ViewSelection and RecordSelection.
  /// </summary>
  abstract class TraceBase
  {
    // Bit masks of the trace types shown and recorded; all types by default.
    public static int RecordSelection = -1;
    public static int ViewSelection = -1;

    protected DateTime m_TimeStamp;
    protected int m_PanelID;
    protected int m_TransID;
    protected int m_TraceType;

    public abstract void Prime(DateTime timeStamp,
                               int PanelID,
                               int TransID,
                               int TraceType,
                               String Data);

    public abstract void Save(SpySupport db);
  } //class
} //namespace
