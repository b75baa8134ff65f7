/*
 * Wraps a native approver record that pairs a user with an approved flag, both read and written
 * directly on native memory through properties. It has no base class, unlike the point wrappers,
 * so Dispose only releases its own pointer.
 */
using System;
using System.Runtime.InteropServices;

internal class BC_Approver : IDisposable {
  private HandleRef swigCPtr;
  protected bool swigCMemOwn;

  internal BC_Approver(IntPtr cPtr, bool cMemoryOwn) {
    swigCMemOwn = cMemoryOwn;
    swigCPtr = new HandleRef(this, cPtr);
  }

  internal static HandleRef getCPtr(BC_Approver obj) {
    return (obj == null) ? new HandleRef(null, IntPtr.Zero) : obj.swigCPtr;
  }

  ~BC_Approver() {
    Dispose();
  }

  public virtual void Dispose() {
    lock(this) {
      if(swigCPtr.Handle != IntPtr.Zero) {
        if (swigCMemOwn) {
          swigCMemOwn = false;
          BIMcollab_IssuePINVOKE.delete_BC_Approver(swigCPtr);
        }
        swigCPtr = new HandleRef(null, IntPtr.Zero);
      }
      GC.SuppressFinalize(this);
    }
  }

  public BC_User m_pUser {
    set {
      // A null user is sent as a zero handle; the getter returns a non-owning BC_User, so
      // disposing that wrapper leaves the native user alone.
      BIMcollab_IssuePINVOKE.BC_Approver_m_pUser_set(swigCPtr, BC_User.getCPtr(value));
    } 
    get {
      IntPtr cPtr = BIMcollab_IssuePINVOKE.BC_Approver_m_pUser_get(swigCPtr);
      BC_User ret = (cPtr == IntPtr.Zero) ? null : new BC_User(cPtr, false);
      return ret;
    } 
  }

  public bool m_hasApproved {
    set {
      BIMcollab_IssuePINVOKE.BC_Approver_m_hasApproved_set(swigCPtr, value);
    } 
    get {
      bool ret = BIMcollab_IssuePINVOKE.BC_Approver_m_hasApproved_get(swigCPtr);
      return ret;
    } 
  }

  public BC_Approver() : this(BIMcollab_IssuePINVOKE.new_BC_Approver(), true) {
  }

}
