using System;
using DaliSpyDB;

namespace DaliSpy
{
  /// <summary>
  /// Trace record whose text reads Started; Prime fills it, then Save writes it and ToString shows
  /// it, each gated by the 8 flag of its own mask.
  /// </summary>
  class TraceSystem : TraceBase
  {
    public TraceSystem()
      : base()
    {
      ;
    }
    
    public override void Prime(DateTime timeStamp,
                               int PanelID,
                               int TransID,
                               int TraceType,
                               String Data)
    {
      // Save and ToString read these stored fields, so Prime must run first.
      m_TimeStamp = timeStamp;
      m_PanelID = PanelID;
      m_TransID = TransID;
      m_TraceType = TraceType;
    }

    public override void Save(SpySupport db)
    {
      // This tests one bit, so a mask of 9 (8|1) still saves, while 7 skips the insert.
      if ((RecordSelection & 8) == 8)
      {
        // The timestamp goes in as six integer parts; the remaining fields are sent as zeros and
        // an empty string.
        db.InsertTrace( m_TimeStamp.Day,
                        m_TimeStamp.Month,
                        m_TimeStamp.Year,
                        m_TimeStamp.Hour,
                        m_TimeStamp.Minute,
                        m_TimeStamp.Second,
                        m_PanelID,
                        m_TransID,
                        m_TraceType,
                        0,0,0,0,0,0,0,
                        string.Empty);
      }//if
    }

    public override string ToString()
    {
      string info = string.Empty;
      // When bit 8 of ViewSelection is clear, the result stays empty.
      if ((ViewSelection & 8) == 8)
      {
        // The panel is padded to three digits, so panel 7 prints as Panel:007.
        info = m_TimeStamp.ToShortDateString() + " " + m_TimeStamp.ToLongTimeString() + " " +
              "Panel:" + m_PanelID.ToString("000") + " " +
              "Started";
      }
      return info;
    } //ToString
  } //class    
} //namespace
