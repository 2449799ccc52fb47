/*
 * Stand-in for the vendor's native licence library and its licence server, which can't be had
 * here. It exports the functions CLicenseMgr calls and does their real work: jobs are allocated
 * and freed, and each job keeps the text of its last error. Its licence server always refuses a
 * check-out: nothing makes it grant one.
 */
#include <stdio.h>
#include <stdlib.h>

#define LICLIB_REFUSED (-1)

typedef struct {
    char error[512];
} job_t;

int lc_new_job(job_t *old_job, int flags, void *vendor_code, job_t **new_job)
{
    (void)old_job; (void)flags; (void)vendor_code;
    *new_job = calloc(1, sizeof(job_t));
    return *new_job ? 0 : -1;
}

void lc_free_job(job_t *job)
{
    free(job);
}

int lc_checkout(job_t *job, const char *feature, const char *version, int licences, int flag,
                void *vendor_code, int dup_group)
{
    (void)licences; (void)flag; (void)vendor_code; (void)dup_group;
    snprintf(job->error, sizeof job->error,
             "The licence server refused the check-out (%d): feature %s, version %s refused",
             LICLIB_REFUSED, feature, version);
    return LICLIB_REFUSED;
}

void lc_checkin(job_t *job, const char *feature, int keep_connection)
{
    (void)keep_connection;
    snprintf(job->error, sizeof job->error, "Feature %s was not checked out", feature);
}

const char *lc_errstring(job_t *job)
{
    return job->error;
}
