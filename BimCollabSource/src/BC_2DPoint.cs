/*
 * Wraps a native two-dimensional point so managed code can create one from two doubles and read
 * the coordinates back. The public constructor allocates a native point and makes this wrapper its
 * owner. The internal constructor wraps an existing pointer with whatever ownership the caller
 * states. Dispose frees the native point only when this wrapper owns it.
 */
using System;
using System.Runtime.InteropServices;

internal class BC_2DPoint : BC_ControllableData {
  private HandleRef swigCPtr;

  internal BC_2DPoint(IntPtr cPtr, bool cMemoryOwn) : base(BIMcollab_2DPointPINVOKE.BC_2DPoint_SWIGUpcast(cPtr), cMemoryOwn) {
    swigCPtr = new HandleRef(this, cPtr);
  }
  
  internal static HandleRef getCPtr(BC_2DPoint obj) {
    return (obj == null) ? new HandleRef(null, IntPtr.Zero) : obj.swigCPtr;
  }

  ~BC_2DPoint() {
    Dispose();
  }

	public override void Dispose() {
    lock(this) {
      if(swigCPtr.Handle != IntPtr.Zero) {
        if (swigCMemOwn) {
          swigCMemOwn = false;
          BIMcollab_2DPointPINVOKE.delete_BC_2DPoint(swigCPtr);
        }
        swigCPtr = new HandleRef(null, IntPtr.Zero);
      }
      GC.SuppressFinalize(this);
      base.Dispose();
    }
  }
  public BC_2DPoint(double x, double y) : this(BIMcollab_2DPointPINVOKE.new_BC_2DPoint(x, y), true) {
  }

  public double GetX() {
    double ret = BIMcollab_2DPointPINVOKE.BC_2DPoint_GetX(swigCPtr);
    return ret;
  }

  public double GetY() {
    double ret = BIMcollab_2DPointPINVOKE.BC_2DPoint_GetY(swigCPtr);
    return ret;
  }

}
