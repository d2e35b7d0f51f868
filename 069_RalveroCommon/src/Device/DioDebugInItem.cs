/*
 * Tracks one debug input's on/off value and the time it last changed, and holds its own
 * DioDebugInConfig.
 */
using System;

namespace Ralvero.Common.Device
{
  class DioDebugInItem
  {
    bool _Value { get; set; }

    public DioDebugInConfig Config { get; private set; }
    public DateTime ValueChangedDate { get; private set; }

    public DioDebugInItem()
    {
      Value = false;
      Config = new DioDebugInConfig();
      ValueChangedDate = new DateTime();
    }

    public bool Value
    {
      get { return _Value; }
      set
      {
        // Only a real change updates the time, so the constructor's false leaves ValueChangedDate
        // at DateTime.MinValue.
        if (_Value == value)
        {
          return;
        }
        _Value = value;
        ValueChangedDate = DateTime.Now;
      }
    }
  }
}
