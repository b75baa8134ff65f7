/*
 * Wraps a native comment: its text, creation and modification times in several formats, creator
 * and modifier users, publish state, extended data and an optional viewpoint. Every call passes
 * swigCPtr to a native function. Most setters, and the user and viewpoint accessors, then check
 * for an exception the native side left pending and rethrow it. Users and viewpoints come back as
 * non-owning wrappers. Objects passed in are sent as handles, so a null argument reaches native
 * code as a zero pointer. The public constructor creates and owns a new native comment.
 */
using System;
using System.Runtime.InteropServices;

internal class BC_Comment : BC_ControllableData {
  private HandleRef swigCPtr;

  /// <summary>
  /// The base class is given the upcast pointer and the same ownership flag, and keeps its own
  /// handle that base.Dispose releases.
  /// </summary>
  internal BC_Comment(IntPtr cPtr, bool cMemoryOwn) : base(BIMcollab_CommentPINVOKE.BC_Comment_SWIGUpcast(cPtr), cMemoryOwn) {
    swigCPtr = new HandleRef(this, cPtr);
  }
  
  internal static HandleRef getCPtr(BC_Comment obj) {
    return (obj == null) ? new HandleRef(null, IntPtr.Zero) : obj.swigCPtr;
  }

  ~BC_Comment() {
    Dispose();
  }

	/// <summary>
	/// Holds the lock on this object while deleting, so a finalizer and an explicit call cannot
	/// both delete. The flag is cleared first and the handle zeroed so any later call skips the
	/// delete, and the base cleanup runs every time.
	/// </summary>
	public override void Dispose() {
    lock(this) {
      if(swigCPtr.Handle != IntPtr.Zero) {
        if (swigCMemOwn) {
          swigCMemOwn = false;
          BIMcollab_CommentPINVOKE.delete_BC_Comment(swigCPtr);
        }
        swigCPtr = new HandleRef(null, IntPtr.Zero);
      }
      GC.SuppressFinalize(this);
      base.Dispose();
    }
  }
  public string GetText() {
    string ret = BIMcollab_CommentPINVOKE.BC_Comment_GetText(swigCPtr);
    return ret;
  }

  public void SetText(string commentText) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetText(swigCPtr, commentText);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  public string GetCreatedOn() {
    string ret = BIMcollab_CommentPINVOKE.BC_Comment_GetCreatedOn(swigCPtr);
    return ret;
  }

  /// <summary>
  /// GetCreatedOn and GetISOCreatedOn both return strings from native code; their formats are
  /// decided there, not in this wrapper.
  /// </summary>
  public string GetISOCreatedOn() {
    string ret = BIMcollab_CommentPINVOKE.BC_Comment_GetISOCreatedOn(swigCPtr);
    return ret;
  }

  /// <summary>
  /// The epoch value is a 32-bit unsigned value, while the microsecond variant below returns 64
  /// bits, so the two are not interchangeable without conversion.
  /// </summary>
  public uint GetEpochCreatedOn() {
    uint ret = BIMcollab_CommentPINVOKE.BC_Comment_GetEpochCreatedOn(swigCPtr);
    return ret;
  }

  public ulong GetEpochMicroSecCreatedOn() {
    ulong ret = BIMcollab_CommentPINVOKE.BC_Comment_GetEpochMicroSecCreatedOn(swigCPtr);
    return ret;
  }

  public void SetCreatedOn(string createdOn) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetCreatedOn(swigCPtr, createdOn);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  public void SetEpochCreatedOn(uint createdOn) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetEpochCreatedOn(swigCPtr, createdOn);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  /// <summary>
  /// Callers can test this before GetViewPoint, which returns null when the native side gives back
  /// a zero pointer.
  /// </summary>
  public bool HasViewPoint() {
    bool ret = BIMcollab_CommentPINVOKE.BC_Comment_HasViewPoint(swigCPtr);
    return ret;
  }

  public BC_ViewPoint GetViewPoint() {
    IntPtr cPtr = BIMcollab_CommentPINVOKE.BC_Comment_GetViewPoint(swigCPtr);
    // The wrapper is built before the pending-exception check, so when the native call recorded an
    // error the caller gets the exception and never the wrapper.
    BC_ViewPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_ViewPoint(cPtr, false);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  public string GetViewPointGuid() {
    string ret = BIMcollab_CommentPINVOKE.BC_Comment_GetViewPointGuid(swigCPtr);
    return ret;
  }

  /// <summary>
  /// The two CreateViewPoint overloads map to separate native entry points: this one takes no guid,
  /// and the other passes the caller's viewpointGuid string through unchanged.
  /// </summary>
  public BC_ViewPoint CreateViewPoint() {
    IntPtr cPtr = BIMcollab_CommentPINVOKE.BC_Comment_CreateViewPoint__SWIG_0(swigCPtr);
    BC_ViewPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_ViewPoint(cPtr, false);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  /// <summary>
  /// Same as CreateViewPoint with the matching arguments but calls the native sorted-components
  /// variant; the returned viewpoint is non-owning like the others.
  /// </summary>
  public BC_ViewPoint CreateViewPointWithSortedComponents() {
    IntPtr cPtr = BIMcollab_CommentPINVOKE.BC_Comment_CreateViewPointWithSortedComponents__SWIG_0(swigCPtr);
    BC_ViewPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_ViewPoint(cPtr, false);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  public BC_ViewPoint CreateViewPoint(string viewpointGuid) {
    IntPtr cPtr = BIMcollab_CommentPINVOKE.BC_Comment_CreateViewPoint__SWIG_1(swigCPtr, viewpointGuid);
    BC_ViewPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_ViewPoint(cPtr, false);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  public BC_ViewPoint CreateViewPointWithSortedComponents(string viewpointGuid) {
    IntPtr cPtr = BIMcollab_CommentPINVOKE.BC_Comment_CreateViewPointWithSortedComponents__SWIG_1(swigCPtr, viewpointGuid);
    BC_ViewPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_ViewPoint(cPtr, false);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  /// <summary>
  /// Returns a non-owning wrapper too, so the duplicate's native memory is not deleted when the
  /// wrapper is disposed.
  /// </summary>
  public BC_ViewPoint CreateDuplicateViewPoint() {
    IntPtr cPtr = BIMcollab_CommentPINVOKE.BC_Comment_CreateDuplicateViewPoint(swigCPtr);
    BC_ViewPoint ret = (cPtr == IntPtr.Zero) ? null : new BC_ViewPoint(cPtr, false);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  public void SetViewPoint(BC_ViewPoint pViewPoint) {
    // getCPtr turns a null viewpoint into a zero handle, so passing null hands a null pointer to
    // the native setter.
    BIMcollab_CommentPINVOKE.BC_Comment_SetViewPoint(swigCPtr, BC_ViewPoint.getCPtr(pViewPoint));
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  public void SetViewPointGuid(string viewPointGuid) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetViewPointGuid(swigCPtr, viewPointGuid);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  public void RemoveViewPoint() {
    BIMcollab_CommentPINVOKE.BC_Comment_RemoveViewPoint(swigCPtr);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  /// <summary>
  /// The enum is cast to int because the native function takes its underlying integer value.
  /// </summary>
  public bool IsOperationAllowed(BC_Operation operation) {
    bool ret = BIMcollab_CommentPINVOKE.BC_Comment_IsOperationAllowed(swigCPtr, (int)operation);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  public BC_User GetModifier() {
    IntPtr cPtr = BIMcollab_CommentPINVOKE.BC_Comment_GetModifier(swigCPtr);
    BC_User ret = (cPtr == IntPtr.Zero) ? null : new BC_User(cPtr, false);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  /// <summary>
  /// The modifier can be read or set either as a user object or by uint index; which index maps to
  /// which user is decided by native code.
  /// </summary>
  public uint GetModifierIndex() {
    uint ret = BIMcollab_CommentPINVOKE.BC_Comment_GetModifierIndex(swigCPtr);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  public void SetModifier(BC_User pModifier) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetModifier(swigCPtr, BC_User.getCPtr(pModifier));
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  public void SetModifierByIndex(uint idx) {
    // Any error the native side records for idx is rethrown here as a managed exception.
    BIMcollab_CommentPINVOKE.BC_Comment_SetModifierByIndex(swigCPtr, idx);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  public string GetModifiedOn() {
    string ret = BIMcollab_CommentPINVOKE.BC_Comment_GetModifiedOn(swigCPtr);
    return ret;
  }

  public string GetISOModifiedOn() {
    string ret = BIMcollab_CommentPINVOKE.BC_Comment_GetISOModifiedOn(swigCPtr);
    return ret;
  }

  public uint GetEpochModifiedOn() {
    uint ret = BIMcollab_CommentPINVOKE.BC_Comment_GetEpochModifiedOn(swigCPtr);
    return ret;
  }

  public ulong GetEpochMicroSecModifiedOn() {
    ulong ret = BIMcollab_CommentPINVOKE.BC_Comment_GetEpochMicroSecModifiedOn(swigCPtr);
    return ret;
  }

  public void SetModifiedOn(string modifiedOn) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetModifiedOn(swigCPtr, modifiedOn);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  /// <summary>
  /// Takes the same 32-bit epoch form that GetEpochModifiedOn returns.
  /// </summary>
  public void SetEpochModifiedOn(uint modifiedOn) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetEpochModifiedOn(swigCPtr, modifiedOn);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  public string GetGuid() {
    string ret = BIMcollab_CommentPINVOKE.BC_Comment_GetGuid(swigCPtr);
    return ret;
  }

  /// <summary>
  /// Mirrors the modifier accessors: a zero pointer gives null, and a pending native error is
  /// thrown after the wrapper is built.
  /// </summary>
  public BC_User GetCreator() {
    IntPtr cPtr = BIMcollab_CommentPINVOKE.BC_Comment_GetCreator(swigCPtr);
    BC_User ret = (cPtr == IntPtr.Zero) ? null : new BC_User(cPtr, false);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  public uint GetCreatorIndex() {
    uint ret = BIMcollab_CommentPINVOKE.BC_Comment_GetCreatorIndex(swigCPtr);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
    return ret;
  }

  public void SetCreator(BC_User pModifier) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetCreator(swigCPtr, BC_User.getCPtr(pModifier));
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  public void SetCreatorByIndex(uint idx) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetCreatorByIndex(swigCPtr, idx);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  /// <summary>
  /// Read-only here: the wrapper offers no setter for the published state.
  /// </summary>
  public bool IsPublished() {
    bool ret = BIMcollab_CommentPINVOKE.BC_Comment_IsPublished(swigCPtr);
    return ret;
  }

  public string GetExtendedData() {
    string ret = BIMcollab_CommentPINVOKE.BC_Comment_GetExtendedData(swigCPtr);
    return ret;
  }

  public void SetExtendedData(string data) {
    BIMcollab_CommentPINVOKE.BC_Comment_SetExtendedData(swigCPtr, data);
    if (BIMcollab_CommentPINVOKE.SWIGPendingException.Pending) throw BIMcollab_CommentPINVOKE.SWIGPendingException.Retrieve();
  }

  /// <summary>
  /// Allocates a native comment and owns it, so disposing this wrapper deletes it.
  /// </summary>
  public BC_Comment() : this(BIMcollab_CommentPINVOKE.new_BC_Comment(), true) {
  }

}
