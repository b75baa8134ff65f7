/*
 * Defines three enums: result codes, task priorities and task states. They have no access
 * modifier, so they are internal to their assembly. Where no explicit number is given, each member
 * takes the previous member's value plus one, counting from the zero set on the first member.
 */
namespace BimCollabSource
{
    enum BC_ResultCode
    {
        /// <summary>
        /// Zero means success. Every other member of this enum is an error code.
        /// </summary>
        resultCodeOk = 0,
        resultCodeErrorInterfaceVersion,
        resultCodeErrorConnection,
        resultCodeErrorAuthentication,
        resultCodeErrorInternal,
        resultCodeErrorIndexOutOfRange,
        resultCodeErrorNoData,
        resultCodeErrorNotFound,
        resultCodeErrorCannotLoadFile,
        resultCodeErrorCannotSaveFile,
        resultCodeErrorUserNotActive,
        resultCodeErrorUserNotAssignable,
        resultCodeErrorUserNotSpecified,
        resultCodeErrorNotActiveProject,
        resultCodeErrorInvalidGuid,
        /// <summary>
        /// Counting on from zero, this member is 15.
        /// </summary>
        resultCodeErrorNotOffline,
        /// <summary>
        /// This member is set to 17, so no member of the enum has the value 16.
        /// </summary>
        resultCodeErrorEmptyValue = 17,
        resultCodeErrorInvalidState,
        resultCodeErrorNullPointer,
        resultCodeErrorNotAllowed,
        resultCodeErrorExistingGuid,
        resultCodeErrorInvalidTimestamp,
        resultCodeErrorDbAtFault,
        resultCodeErrorPosixTimeNotSet,
        resultCodeErrorUndefined,
        resultCodeErrorProcessingData,
        resultCodeErrorSoap,
        resultCodeErrorIssueModiffied,
        resultCodeErrorInvalidToken,
        resultCodeErrorEditRightRevoked,
        resultCodeErrorAssignRightRevoked,
        resultCodeErrorChangeVisibilityNotAllowed,
        resultCodeErrorInactivePropertyValue,
        resultCodeErrorValueMadeUnavailableIssueType,
        resultCodeErrorValueMadeUnavailableIssueLabel,
        resultCodeErrorValueMadeUnavailableIssueVisibility,
        resultCodeErrorValueMadeUnavailableIssueArea,
        resultCodeErrorValueMadeUnavailableIssueMilestone,
        resultCodeErrorProjectNotActive,
        resultCodeErrorClosingRightRevoked,
        resultCodeErrorExceedingMaxNrOfComponents,
        resultCodeErrorExceedingMaxNrOfLines,
        resultCodeErrorExceedingMaxNrOfClippingplanes,
        /// <summary>
        /// Counting from 17, this member is 44.
        /// </summary>
        resultCodeErrorInvalidCsv,
        /// <summary>
        /// This member is set to 46, so 45 is skipped. The six members below it take the values 47
        /// through 52.
        /// </summary>
        resultCodeErrorMemoryAllocationFailed = 46,
        resultCodeErrorInvalidUser,
        resultCodeErrorInvalidValue,
        resultCodeErrorInvalidIfcguid,
        resultCodeErrorInvalidArgument,
        resultCodeErrorNotApprover,
        resultCodeErrorUserInCollection
    }
    enum BC_TaskPriority
    {
        /// <summary>
        /// Values rise in declaration order, from prioHighest at 0 to prioLowest at 6.
        /// </summary>
        prioHighest = 0,
        prioComment,
        prioDefaultViewPoint,
        prioDefaultSnapShot,
        prioSnapShot,
        prioViewPoint,
        prioLowest
    }
    enum BC_TaskState
    {
        /// <summary>
        /// Values run 0 through 3 in declaration order.
        /// </summary>
        idle = 0,
        active,
        finished,
        not_existing
    }
}
